' Runs the main form's toolbar commands: switching units, starting a new project, opening a saved
' one and printing the current selection as a PDF report. New and Open follow the same path: when
' ProjectModified is set they offer to save through SaveFileDialog1 and ClsXML, then reset the
' form with ClearDisplay, which restores default values and disables the buttons that depend on a
' computed result. Open then loads the chosen file through clsSaveLoad and enables quote, measure
' and print again. Print picks a report template by ProductTypeHX1.SelectedIndex and pairs a list
' of parameter names with the values from FillReportParams. CreatePDF renders those pairs into a
' temporary PDF and opens it on the desktop, while FindDiagonal maps a plate type and its sizes to
' a diagonal, mostly through fixed lookup tables.
Option Explicit On
Imports MiniTabCWU
Imports MiniTabs
Imports System.Math
Imports System.IO
Imports MelneLin.HX1
Imports Microsoft.Reporting.WinForms
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' WithEvents lets this box's events be bound with Handles clauses; ClearDisplay disables it
    ''' along with the other refresh buttons.
    ''' </summary>
    Public WithEvents btnRefreshEcono As System.Windows.Forms.PictureBox

#Region "ToolBar"

    ''' <summary>
    ''' Flips ClsCalculs.VarUnit between Metric and Imperial, then has ClsCalculs recompute so the
    ''' displayed values follow the new unit.
    ''' </summary>
    Private Sub ButtonBar1_MeasureClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBar1.MeasureClick
        Try
            If ClsCalculs.VarUnit = clsInterClass.UnitType.Metric Then
                ClsCalculs.VarUnit = clsInterClass.UnitType.Imperial
            Else
                ClsCalculs.VarUnit = clsInterClass.UnitType.Metric
            End If
            ' The second argument is True only when product index 0 is selected (index + 1 = 1)
            ' and the plate type is "Milazo". IIf and And evaluate both sides, so SelectedItem is
            ' always read.
            ClsCalculs.ChangeSeason(ProductTypeHX1.SelectedIndex, IIf((ProductTypeHX1.SelectedIndex + 1 = 1) And (MiniTabs1.cboPlateType.SelectedItem = "Milazo"), True, False))
            ' For the Wheel product type ChangeSeason runs a second time with the same arguments.
            If ProductTypeHX1.SelectedIndex = clsInterClass.SelectedType.Wheel Then
                ClsCalculs.ChangeSeason(ProductTypeHX1.SelectedIndex, IIf((ProductTypeHX1.SelectedIndex + 1 = 1) And (MiniTabs1.cboPlateType.SelectedItem = "Milazo"), True, False))
            End If
            ' Both tab backgrounds are repainted after the change. The empty Catch swallows any
            ' exception, and a failure earlier in the Try skips these repaints.
            Tab1Background.Invalidate()
            Tab4Background.Invalidate()
        Catch
        End Try
    End Sub

    Private Sub ButtonBar1_NewClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBar1.NewClick
        Dim ClsXML2 As New ClsXML
        Dim prvVersion As System.Version = My.Application.Info.Version

        ' {1:00} pads the minor version to two digits, so version 3.5 shows as "V3.05".
        frm.Text = String.Format("MelneLin - V{0}.{1:00} - [{2}]", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, "NEW FILE")
        FileSoftVersion = My.Application.Info.Version.ToString
        ' The save prompt only appears for unsaved changes. Answering No discards them; cancelling
        ' the save dialog keeps the project.
        If ProjectModified Then
            If MsgBox(clsL.ReadValue(Langue.ToUpper(), clsLanguages.TextId.MsgFileChangedSave) & vbNewLine & clsL.ReadValue(Langue.ToUpper(), clsLanguages.TextId.MsgSaveRequest), MsgBoxStyle.YesNo, clsL.ReadValue(Langue.ToUpper(), clsLanguages.TextId.MsgPleaseConfirm)) = MsgBoxResult.Yes Then

                ' FilterIndex is 1-based, so 2 preselects the "All files" entry rather than the
                ' project-file entry.
                SaveFileDialog1.Filter = "Winnergy 2009 project files (*.wpf)|*.wpf|All files (*.*)|*.*"
                SaveFileDialog1.FilterIndex = 2
                SaveFileDialog1.RestoreDirectory = True
                SaveFileDialog1.InitialDirectory = My.Settings.LastPathUsed
                ' Path.Combine adds the separator the folder lacks. An empty project name gives
                ' "Project.wpf".
                SaveFileDialog1.FileName = System.IO.Path.Combine(My.Settings.LastPathUsed, IIf(txtProject.Text = "", "Project", txtProject.Text) & ".wpf")
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    SaveFileDialog1.DefaultExt = ""
                    ClsXML2.SaveFile(SaveFileDialog1.FileName)
                    My.Settings.LastPathUsed = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
                    My.Settings.Save()

                    ' LastFileName is cleared even after a successful save, because the next file
                    ' is a new, unnamed project.
                    LastFileName = ""

                    ButtonBar1.SaveEnabled = False
                    btnQuoteHx1.Enabled = False
                Else
                    Exit Sub
                End If
            End If
        End If
        ' The project is reset whether it was saved or discarded.
        LastFileName = ""
        ProjectModified = False
        ' Index 0 selects the first product type for the blank project.
        ClearDisplay(0)
    End Sub

    ''' <summary>
    ''' Resets the form to a blank project of product type val. Anything that needs a fresh
    ''' calculation (refresh, dimensions, measure, quote, print) is disabled until it is enabled
    ''' elsewhere.
    ''' </summary>
    Public Sub ClearDisplay(ByVal val As Integer)
        TabHeader_TabChanged(1)
        ProductTypeHX1.SelectedIndex = val
        dspTxtPriceHX1.Visible = False
        dspTxtCurrencyHX1.Visible = False
        OptionsHX1.Visible = False

        ' The season tab and ClsCalculs.VarSeason are set together, so the display and the
        ' calculations start from the same season.
        MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer
        ClsCalculs.VarSeason = 1
        MiniTabs1.SeasonLocked = True

        btnRefreshHX1.Enabled = False
        btnRefreshFrost.Enabled = False
        btnRefreshEcono.Enabled = False
        btnDimensions.Enabled = False
        btnDimensions.Image = My.Resources.DimensionDisabled
        ' Disposes the dimensions window, so no window showing the previous project's dimensions
        ' is left open.
        frmDimensions.Dispose()

        ButtonBar1.MeasureEnabled = False
        btnQuoteHx1.Enabled = False
        ButtonBar1.PrintEnabled = False

        ' While LoadFromFile is True the client, project, quote and unit boxes keep their text, so
        ' values coming from a file are not wiped.
        If LoadFromFile = False Then
            txtClient.Text = ""
            txtProject.Text = ""
            txtQuote.Text = ""
            txtUnit.Text = ""
        End If

        ' Entries 6, 12 and 18 of MultiplesUnit are put back to 1 before the defaults are filled
        ' in.
        MiniTabs1.MultiplesUnit(6) = 1
        MiniTabs1.MultiplesUnit(12) = 1
        MiniTabs1.MultiplesUnit(18) = 1

        frm.MiniTabs1.FillDefaultValues()
        ' Set after FillDefaultValues, so the freshly filled form counts as unmodified and Save
        ' stays disabled.
        ProjectModified = False
        ButtonBar1.SaveEnabled = False
        Me.Invalidate()

    End Sub

    Private Sub ButtonBar1_OpenClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBar1.OpenClick
        Dim xmlDocument As String
        Dim ClsSauvegarder As New clsSaveLoad

        If ProjectModified Then
            If MsgBox(clsL.ReadValue(Langue.ToUpper(), clsLanguages.TextId.MsgFileChangedSave) & vbNewLine & clsL.ReadValue(Langue.ToUpper(), clsLanguages.TextId.MsgSaveRequest), MsgBoxStyle.YesNo, clsL.ReadValue(Langue.ToUpper(), clsLanguages.TextId.MsgPleaseConfirm)) = MsgBoxResult.Yes Then

                SaveFileDialog1.Filter = "Winnergy 2009 project files (*.wpf)|*.wpf|All files (*.*)|*.*"
                SaveFileDialog1.FilterIndex = 2
                SaveFileDialog1.RestoreDirectory = True
                SaveFileDialog1.InitialDirectory = My.Settings.LastPathUsed
                ' Unlike New, the save dialog proposes LastFileName when one is known; otherwise
                ' it builds "<project>.wpf" in the last folder used, falling back to "Project".
                SaveFileDialog1.FileName = If(LastFileName = "", System.IO.Path.Combine(My.Settings.LastPathUsed, IIf(txtProject.Text = "", "Project", txtProject.Text) & ".wpf"), LastFileName)

                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    SaveFileDialog1.DefaultExt = ""
                    Dim ClsXML2 As New ClsXML
                    ClsXML2.SaveFile(SaveFileDialog1.FileName)
                    ButtonBar1.SaveEnabled = False
                    My.Settings.LastPathUsed = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
                    ' LastFileName keeps the saved path here, but it is replaced below once a file
                    ' is opened.
                    LastFileName = SaveFileDialog1.FileName
                    My.Settings.Save()

                Else
                    Exit Sub
                End If
            End If
        End If
        ProjectModified = False
        ' The form is cleared before the open dialog appears, so cancelling that dialog still
        ' leaves a blank project.
        ClearDisplay(0)

        OpenFileDialog1.InitialDirectory = My.Settings.LastPathUsed
        OpenFileDialog1.Filter = "Winnergy project files (*.wpf)|*.wpf|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            xmlDocument = OpenFileDialog1.FileName

            ' Loading fills the form from the XML file; the quote, measure and print buttons are
            ' enabled only after a file was actually loaded.
            ClsSauvegarder.LoadFileFromXML(xmlDocument)
            My.Settings.LastPathUsed = System.IO.Path.GetDirectoryName(OpenFileDialog1.FileName)
            LastFileName = OpenFileDialog1.FileName
            My.Settings.Save()
            btnQuoteHx1.Enabled = True
            ButtonBar1.MeasureEnabled = True
            ButtonBar1.PrintEnabled = True
        End If
        ' Cleared again after loading, so a just-opened file starts as unmodified with Save
        ' disabled.
        ProjectModified = False
        ButtonBar1.SaveEnabled = False
    End Sub

    Private Sub ButtonBar1_PrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBar1.PrintClick
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Dim ReportName As Object
        ' Both arrays start empty; they are filled only for product indexes 1 to 4, and index 0
        ' produces no report.
        Dim Names(-1) As String
        Dim Results(-1) As String

        If ProductTypeHX1.SelectedIndex <> 0 Then


            Select Case ProductTypeHX1.SelectedIndex
                Case 1
                    ReportName = "PL"
                    ' Names and Results are paired by position: Names(i) becomes a report
                    ' parameter holding Results(i).
                    Names = New String() {"Model", "Imperial", "Height", "Diagonale", "SFaceArea", "EFaceArea",
                                          "BypassWidth", "SS", "ES", "Weight", "FaceVelSS", "FaceVelES", "FrostControl", "SectionOf",
                                          "NbrSections", "Altitude", "EffS", "EffL", "EffT", "CapS", "CapL", "CapT", "T1",
                                          "T2", "T3", "T4", "EATR", "OACF", "PlateType", "PlateTypeDesc", "Season", "ProjectInfos", "Spacing", "WinnergyVersion", "DLLVersion", "AirflowUnit", "Cond", "AHRI_Txt", "PressureDifferential", "NetSupplyAirflow", "DecimalSeparator"}
                    Results = FillReportParams(1)
                Case 2
                    Names = New String() {"Model", "Imperial", "FaceAreaSS", "FaceAreaES", "Depth", "Width", "Height", "Weight",
                                            "Speed", "StaticPressure", "PurgeAirflow",
                                            "PurgeAngle", "FaceVelSS", "FaceVelES", "FrostControl",
                                            "Altitude", "EffS", "EffL", "EffT", "CapS", "CapL",
                                            "CapT", "T1", "T2", "T3", "T4", "EATR", "OACF", "PlateType", "PlateTypeDesc", "Season",
                                            "DescTitle", "ProjectInfos", "WinnergyVersion", "DLLVersion", "AirflowUnit", "Cond", "Parallel", "AHRI_Txt",
                                            "PressureDifferential", "Water", "RPM", "NetSupplyAirflow", "DecimalSeparator"}
                    ReportName = "WH"
                    Results = FillReportParams(2)

                Case 3
                    Names = New String() {"Model", "Imperial", "FaceAreaSS", "FaceAreaES", "Height",
                                          "OverallLenght", "SSFinnedLenght", "ESFinnedLenght", "Width",
                                          "TiltAngle", "Weight", "FaceVelSS", "FaceVelES", "FrostControl",
                                          "ProtectionCoating", "FinnedLenght",
                                          "Altitude", "EffS", "EffL", "EffT", "CapS", "CapL",
                                          "CapT", "T1", "T2", "T3", "T4", "EATR", "OACF", "PlateType", "PlateTypeDesc", "Season",
                                          "ProjectInfos", "WinnergyVersion", "DLLVersion", "AirflowUnit", "Cond", "Parallel", "AHRI_Txt", "PressureDifferential", "NetSupplyAirflow", "DecimalSeparator"}
                    ReportName = "HP"
                    Results = FillReportParams(3)

                Case 4
                    Names = New String() {"Model", "Imperial", "FaceAreaSS", "FaceAreaES", "Height",
                                          "OverallLenght", "FinnedLenght", "FinnedHeight",
                                          "Width", "Weight", "FaceVelSS", "FaceVelES", "ProtectionCoating",
                                          "Altitude", "EffS", "EffL", "EffT", "CapS", "CapL",
                                          "CapT", "T1", "T2", "T3", "T4", "EATR", "OACF", "DistCoils", "PlateType", "PlateTypeDesc", "Season",
                                          "ProjectInfos", "WinnergyVersion", "DLLVersion", "AirflowUnit", "Cond", "HPCoilWidth", "LastTubeLenght", "DecimalSeparator"}
                    ReportName = "US"
                    Results = FillReportParams(4)
            End Select
            ' The cursor stays on wait until rendering and opening the PDF are done.
            Call CreatePDF(ReportName, Names, Results)

        End If
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub CreatePDF(ByVal ReportName As String, ByVal Names() As String, ByVal Results() As String)
        Dim deviceInfo As String     ' Used for Export information (PageSize, Margins, etc)
        Dim extension As String     ' The extension of the generated file
        Dim encoding As String     ' Not used for Render type save file, but was required for rendering
        Dim mimeType As String     ' The MIME type of the generated file
        Dim streams() As String     ' not used for Render save method, but used to store embedded images when specifying HTML as file type
        Dim warnings() As Warning     ' Place holder for any error or warning created while rendering
        Dim renderedBytes() As Byte     ' The array used to store the rendered Report definition
        Dim filenameExtension As String = "PDF"
        ' Takes the value at the position of "Season" in each Names list: index 30 for PL and WH,
        ' 31 for HP, 29 otherwise. IIf evaluates every branch, so Results is indexed at 29, 30 and
        ' 31 whatever the report.
        Dim strExitname As String = IIf(ReportName = "PL" Or ReportName = "WH", Results(30), IIf(ReportName = "HP", Results(31), Results(29)))
        Dim path As String
        ' GetTempFileName creates an empty "tmpXXXX.tmp" file and returns its name. Its "tmp"
        ' prefix is replaced by the model (with slashes turned into "_"), the upper-cased season
        ' and "_", giving a name such as "M1_SUMMER_XXXX.pdf" in the temp folder.
        path = System.IO.Path.GetTempPath() & _
               System.IO.Path.GetFileNameWithoutExtension(System.IO.Path.GetTempFileName()).Replace("tmp", Results(0).Replace("/", "_").Replace("\", "_") & "_" & strExitname.ToUpper & "_") & ".pdf"

        ' Delete the target file if it exists
        If System.IO.File.Exists(path) Then
            System.IO.File.Delete(path)
        End If
        ' Set the DeviceInfo parameters used to create the PDF: an 8.5 x 11" page with 0.1 inch margins.

        deviceInfo = "<DeviceInfo><OutputFormat>PDF</OutputFormat><PageWidth>8.5in</PageWidth><PageHeight>11in</PageHeight><MarginTop>0.1in</MarginTop><MarginLeft>0.1in</MarginLeft><MarginRight>0.1in</MarginRight><MarginBottom>0.1in</MarginBottom></DeviceInfo>"
        Dim viewer As New ReportViewer()        ' The report viewer used to render the report
        Dim dt As New DB        ' The Data source
        ' "DataSet1" must match the dataset name inside the .rdlc definition for the data to bind.
        Dim rds As ReportDataSource = New ReportDataSource("DataSet1", dt.GetEmployees())
        ' The template is looked up as RPT\<ReportName>.rdlc under the application folder, e.g.
        ' RPT\PL.rdlc.
        viewer.LocalReport.ReportPath = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "RPT", ReportName & ".rdlc")

        viewer.LocalReport.DataSources.Add(rds)        ' Add the report data
        For index As Integer = 0 To Names.Length - 1
            Try
                ' Each parameter is set inside its own Try, so a name the template does not
                ' define, or a missing value, is skipped and the remaining parameters are still
                ' set.
                viewer.LocalReport.SetParameters(New ReportParameter(Names(index), Results(index)))
            Catch
            End Try
        Next

        ' Call Render to render the Report as a PDF file
        renderedBytes = viewer.LocalReport.Render(
            filenameExtension, deviceInfo, mimeType, encoding, extension, streams, warnings)
        ' File.Create overwrites any file at that path and writes the rendered PDF bytes in a
        ' single call.
        Dim stream As FileStream = File.Create(path)
        stream.Write(renderedBytes, 0, renderedBytes.Length)
        stream.Close()

        ' Opens the finished file with whatever program the desktop associates with .pdf.
        OpenOnDesktop(path)
    End Sub

    ''' <summary>
    ''' Returns a diagonal for the given plate type and sizes. A type not listed, or an SS with no
    ''' matching Switch entry, yields 0, because Switch then returns Nothing and Nothing converts to
    ''' 0.
    ''' </summary>
    Private Function FindDiagonal(ByVal PlateType As String, ByVal SS As Single, ByVal ES As Single) As Single
        Dim Diagonal As Single
        Dim HalfSS As Object
        Dim dSS As Double = SS
        Dim dES As Double = ES
        ' Rounding to 3 decimals removes the noise of widening a Single, so 23.62 compares equal
        ' to the table keys.
        dSS = Round(dSS, 3)

        Select Case PlateType
            Case "ICS1"
                Diagonal = 17.34375
            Case "AHE500"
                ' Adds 0.238 to each side before taking the hypotenuse; SS = ES = 10 gives Sqrt(2
                ' × 10.238²) ≈ 14.479.
                Diagonal = Sqrt((dSS + 0.238) ^ 2 + (dES + 0.238) ^ 2)
            Case "ICE2"
                Diagonal = Switch(dSS = 10.9, 16, dSS = 12, 17.6, dSS = 13.5, 19.9)
            Case "PHE500 & PHE500UL"
                ' Adds 0.25 below an SS of 21 and 0.625 from 21 upward; SS = 3, ES = 4 gives 5 +
                ' 0.25 = 5.25.
                Diagonal = IIf(dSS < 21, Sqrt(dSS ^ 2 + dES ^ 2) + 0.25, Sqrt(dSS ^ 2 + dES ^ 2) + 0.625)
            Case "IPE5"
                ' Exact decimal sizes are checked first, then rounded whole sizes map to the same
                ' diagonals, e.g. 16.73 and 17 both give 22.61.
                If dSS = 16.73 Or dSS = 19.33 Or dSS = 23.62 Or dSS = 25.12 Or dSS = 33.46 Or dSS = 39.37 Or dSS = 47.244 Or dSS = 50.24 Then
                    Diagonal = Switch(dSS = 16.73, 22.61, dSS = 19.33, 26.29, dSS = 23.62, 32.36, dSS = 25.12, 34.47, dSS = 33.46, 46.28, dSS = 39.37, 54.63, dSS = 47.244, 65.76, dSS = 50.24, 70)
                Else
                    Diagonal = Switch(dSS = 17, 22.61, dSS = 19, 26.29, dSS = 24, 32.36, dSS = 25, 34.47, dSS = 34, 46.28, dSS = 40, 54.63, dSS = 48, 65.76, dSS = 50, 70)
                End If
            Case "IPE6old"
                Diagonal = (dSS ^ 2 * 2) ^ 0.5
            Case "IPE6", "IPE6-IP", "IPE6-PM", "SAM"
                If dSS = 23.62 Or dSS = 27.56 Or dSS = 33.46 Or dSS = 39.37 Or dSS = 47.244 Or dSS = 55.12 Or dSS = 66.93 Or dSS = 66.929 Or dSS = 78.74 Or dSS = 54 Then
                    ' For "SAM" this value is always replaced by the SAM table below.
                    Diagonal = Switch(dSS = 23.62, 32.36, dSS = 27.56, 37.93, dSS = 33.46, 46.28, dSS = 39.37, 54.63, dSS = 47.244, 65.76, dSS = 55.12, 76.9, dSS = 66.93, 93.6, dSS = 66.929, 93.6, dSS = 78.74, 110.3)
                    If PlateType = "SAM" Then
                        Diagonal = Switch(dSS = 23.62, 66.03, dSS = 27.56, 77.17, dSS = 33.46, 93.86, dSS = 39.37, 110.57)
                        ' When SS is not in the SAM table, half of SS rounded to 2 decimals is
                        ' tried instead: 47.244 gives 23.62 → 66.03, and 54 gives 27 → 77.17.
                        If Diagonal = 0 Then
                            HalfSS = Round(dSS / 2 * 100) / 100
                            Diagonal = Switch(HalfSS = 23.62, 66.03, HalfSS = 27.56, 77.17, HalfSS = 27, 77.17, HalfSS = 33.46, 93.86, HalfSS = 39.37, 110.57)
                        End If
                    End If
                Else
                    Diagonal = Switch(dSS = 24, 32.36, dSS = 27, 37.93, dSS = 34, 46.28, dSS = 40, 54.63, dSS = 48, 65.76, dSS = 55, 76.9, dSS = 67, 93.6, dSS = 79, 110.3)
                End If
            Case "EPE5500"
                If dSS = 24 Or dSS = 27 Or dSS = 30 Or dSS = 33 Or dSS = 36 Or dSS = 42 Then
                    Diagonal = Switch(dSS = 24, 33.35, dSS = 27, 38.919, dSS = 30, 42.936, dSS = 33, 47.272, dSS = 36, 51.529, dSS = 42, 60.101)
                Else
                    ' Any SS outside the six listed sizes falls back to 66.757.
                    Diagonal = 66.757
                End If
            Case "Milazo"
                ' These sizes are compared as whole numbers, so 850.4 rounds to 850 and gives
                ' 1181.862.
                dSS = Round(dSS, 0)
                Diagonal = Switch(dSS = 600, 828.294, dSS = 700, 969.772, dSS = 850, 1181.862, dSS = 1000, 1393.952, dSS = 1200, 1676.654, dSS = 1400, 1959.61, dSS = 1700, 2384.044, dSS = 2000, 2808.224)
            Case "Milazo F"
                dSS = Round(dSS, 0)
                Diagonal = Switch(dSS = 1000, 1393.952, dSS = 2000, 2808.224)
        End Select
        Return Diagonal
    End Function

#End Region


End Class
