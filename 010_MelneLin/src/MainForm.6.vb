Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Splits a plate pack into sections of at most 96 in, the rule CalculPlate and ClsPrice use:
    ''' 150 in gives 2 sections of 75 in. Sizes are in inches, whatever unit the report shows.
    ''' </summary>
    Public Function PlateSections(ByVal HeightIN As Double, ByVal SideIN As Double, ByVal Imperial As Boolean, ByVal Horizontal As Boolean, ByVal SpacingLetter As String, ByVal ProductSerie As String) As PlateSect
        Dim Sect As PlateSect
        Sect.NbrSection = Int((HeightIN - 0.0001) / 96) + 1
        Sect.Sectionlength = Math.Round(HeightIN / Sect.NbrSection, 3)
        Return Sect
    End Function

    ''' <summary>
    ''' The file version of a library beside the program, as Major.Minor with two minor digits.
    ''' </summary>
    Public Function RetrieveVersion(ByVal DllName As String) As String
        Dim Info As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, DllName))
        Return String.Format("{0}.{1:00}", Info.FileMajorPart, Info.FileMinorPart)
    End Function

    Private Sub btnRefreshHX1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRefreshHX1.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub

        Select Case ProductTypeHX1.SelectedIndex
            Case clsInterClass.SelectedType.Plate
                ClsCalculs.CalculPlate()
            Case clsInterClass.SelectedType.Wheel
                ClsCalculs.CalculWheels()
            Case clsInterClass.SelectedType.Pipe
                ClsCalculs.CalculPipes(False)
            Case clsInterClass.SelectedType.U_Shaped
                ClsCalculs.CalculPipes(True)
            Case Else
                Exit Sub
        End Select

        ' A selection, in one season at least, enables what works on it.
        Dim Selected As Boolean = Not (ErrorPresentS And ErrorPresentW)
        ButtonBar1.MeasureEnabled = Selected
        ButtonBar1.PrintEnabled = Selected
        btnQuoteHx1.Enabled = Selected
        btnDimensions.Enabled = Selected
        btnDimensions.Image = IIf(Selected, My.Resources.DimensionActive1, My.Resources.DimensionDisabled)
        btnRefreshFrost.Enabled = Selected
        btnRefreshEcono.Enabled = Selected

        Tab1Background.Invalidate()
    End Sub

    Private Sub TabHeader_TabChanged(ByVal TabNo As Integer) Handles TabHeader.TabChanged
        HeaderSelectedTab = TabNo
        Select Case TabNo
            Case 1 : Tab1.BringToFront()
            Case 4 : Tab4.BringToFront()
            Case 5 : Tab5.BringToFront()
            Case 7 : Tab7.BringToFront()
        End Select
    End Sub

    Private Sub Tab1Background_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Tab1Background.Paint
        ' The sheet is drawn once a refresh has laid it out for a product.
        If Cls.TabFooterDetails Is Nothing Or ProductTypeHX1.SelectedIndex < 1 Then Exit Sub

        Dim Img As Bitmap = Choose(ProductTypeHX1.SelectedIndex, My.Resources.PlateExchanger, My.Resources.Wheel, My.Resources.Heatpipe, My.Resources.WrapAround)
        Dim Txt() As String = {clsL.ReadValue(Langue.ToUpper, 10), clsL.ReadValue(Langue.ToUpper, 22), clsL.ReadValue(Langue.ToUpper, 23)}
        Cls.DrawIt(e.Graphics, Img, ClsCalculs.Defrost, Txt, False, ProductTypeHX1.SelectedIndex = clsInterClass.SelectedType.Wheel, MiniTabs1.PL_UL.Checked And ProductTypeHX1.SelectedIndex = clsInterClass.SelectedType.Plate, False)
    End Sub

End Class
