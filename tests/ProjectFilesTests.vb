Imports Xunit

''' <summary>
''' The toolbar's project jobs behind the licence: Save, the save prompt of New, Open and Close, a
''' project dropped on the window or named at start, and each product's printed report.
''' </summary>
Public Class ProjectFilesTests

    Private Const Prompt As String = "Project file saving: The project file has been modified." & vbCrLf & "Do you want to save it before continuing the requested action?"

    ''' <summary>Clicks a toolbar button (btn1 New to btn7 Close) as the mouse does.</summary>
    Private Shared Sub Press(F As MelneLin.MainForm, Button As String)
        Dim B As Control = F.ButtonBar1.Controls.Find(Button, True)(0)
        Assert.True(B.Enabled, Button & " is disabled")
        CallMember(B, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 3, 3, 0))
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub SaveWritesTheProjectUntilTheNextChange()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 Assert.False(F.ButtonBar1.SaveEnabled)
                 F.ProductTypeHX1.SelectedIndex = 2
                 F.txtProject.Text = "Mill"
                 F.MiniTabs1.genOAAirFlowS.Text = "5432"
                 ' The first save asks for a name; the next one, after a change, writes the same file.
                 Dim Path As String = IO.Path.Combine(Scratch, "Mill.wpf")
                 AnswerNext(Path)
                 Press(F, "btn3")
                 Assert.True(IO.File.Exists(Path))
                 Assert.False(F.ButtonBar1.SaveEnabled)
                 F.MiniTabs1.genOAAirFlowS.Text = "6543"
                 AnswerNext()
                 Press(F, "btn3")
                 Assert.False(F.ButtonBar1.SaveEnabled)

                 ' Saved, the project is new and opened again with no question, with the same inputs.
                 Press(F, "btn1")
                 Assert.Equal("", F.txtProject.Text)
                 AnswerNext(Path)
                 Press(F, "btn2")
                 Assert.Empty(MessagesShown)
                 Assert.Equal(2, F.ProductTypeHX1.SelectedIndex)
                 Assert.Equal({"Mill", "6543"}, {F.txtProject.Text, F.MiniTabs1.genOAAirFlowS.Text})
                 Assert.False(F.ButtonBar1.SaveEnabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub NewOpenAndCloseAskBeforeDiscardingChanges()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 F.ProductTypeHX1.SelectedIndex = 3
                 F.txtProject.Text = "Kept"
                 Dim Kept As String = IO.Path.Combine(Scratch, "Kept.wpf")
                 Call New MelneLin.ClsXML().SaveFile(Kept)

                 ' New asks; Yes proposes the project's name in the last folder, and a cancelled
                 ' save keeps the project.
                 F.txtProject.Text = "Draft"
                 AnswerNext(MsgBoxResult.Yes)
                 Press(F, "btn1")
                 Assert.Equal(Prompt, Assert.Single(MessagesShown))
                 Assert.Equal(IO.Path.Combine(Scratch, "Draft.wpf"), F.SaveFileDialog1.FileName)
                 Assert.Equal(3, F.ProductTypeHX1.SelectedIndex)
                 Assert.Equal("Draft", F.txtProject.Text)

                 ' Open asks; No discards the change and loads the chosen file.
                 F.txtProject.Text = "Draft"
                 AnswerNext(MsgBoxResult.No, Kept)
                 Press(F, "btn2")
                 Assert.Equal(Prompt, Assert.Single(MessagesShown))
                 Assert.Equal(3, F.ProductTypeHX1.SelectedIndex)
                 Assert.Equal("Kept", F.txtProject.Text)
                 Assert.True(F.ButtonBar1.PrintEnabled)

                 ' Changed after opening, Yes proposes the opened file itself, and a cancelled
                 ' save keeps the change.
                 F.txtProject.Text = "Changed"
                 AnswerNext(MsgBoxResult.Yes)
                 Press(F, "btn2")
                 Assert.Equal(Kept, F.SaveFileDialog1.FileName)
                 Assert.Equal("Changed", F.txtProject.Text)

                 ' Close asks; Cancel, or Yes and a cancelled save, keeps the window.
                 Assert.True(F.ButtonBar1.SaveEnabled)
                 For Each Answer In {MsgBoxResult.Cancel, MsgBoxResult.Yes}
                     AnswerNext(Answer)
                     F.Close()
                     Application.DoEvents()
                     Assert.Equal(Prompt, Assert.Single(MessagesShown))
                     Assert.False(F.IsDisposed)
                     Assert.True(F.Visible)
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub ProjectDroppedOnThePanelLoadsAndRecalculates()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 F.ProductTypeHX1.SelectedIndex = 3
                 F.txtProject.Text = "Dropped"
                 Dim Path As String = IO.Path.Combine(Scratch, "Dropped.wpf")
                 Call New MelneLin.ClsXML().SaveFile(Path)
                 CallMember(F, "ClearDisplay", 0)

                 Dim Drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {Path}), 0, 10, 10, DragDropEffects.All, DragDropEffects.None)
                 CallMember(F.Panel1, "OnDragEnter", Drop)
                 Assert.Equal(DragDropEffects.All, Drop.Effect)
                 CallMember(F.Panel1, "OnDragDrop", Drop)
                 Assert.Equal(3, F.ProductTypeHX1.SelectedIndex)
                 Assert.Equal("Dropped", F.txtProject.Text)
                 Assert.NotEqual("", F.ModelNumber)
                 Assert.Equal(F.ClsCalculs.ClsPipeSUMMER.Model, F.ModelNumber)
                 Assert.True(F.ButtonBar1.PrintEnabled)
                 Assert.False(F.ButtonBar1.SaveEnabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub StartWithAProjectOpensIt()
        Dim Home As String = IO.Path.Combine(Scratch, "open")
        RunProgram(Home, "mono $EXE & P=$!; press Cancel; wait $P")
        ' A stored key that fails the check lets the program start with no feature.
        IO.File.WriteAllText(IO.Directory.GetFiles(Home, "user.config", IO.SearchOption.AllDirectories)(0), "<?xml version=""1.0"" encoding=""utf-8""?><configuration><userSettings><MelneLin.My.MySettings><setting name=""Key"" serializeAs=""String""><value>TEST</value></setting></MelneLin.My.MySettings></userSettings></configuration>")
        Dim Project As String = IO.Path.Combine(Home, "Wheel.wpf")
        OnUi(Sub()
                 MainForm().ProductTypeHX1.SelectedIndex = 2
                 Call New MelneLin.ClsXML().SaveFile(Project)
                 ' Read once the form has loaded, the project counts as unchanged.
                 Dim F As MelneLin.MainForm = MainForm()
                 F.FileToLoadOnStartup = Project
                 CallMember(F, "Timer1_Tick", F.Timer1, EventArgs.Empty)
                 Assert.Equal(2, F.ProductTypeHX1.SelectedIndex)
                 Assert.False(FieldValue(F, "ProjectModified"))
                 Assert.False(F.ButtonBar1.SaveEnabled)
             End Sub)
        ' The wheel's inputs show only once the project is open.
        Dim Output As String = RunProgram(Home, "eval ""mono $EXE &""; P=$!; find 'Wheel diameter:'; echo OPENED; kill $P", Project)
        Assert.Contains("OPENED", Output)
    End Sub

    <Fact>
    Public Sub PrintWritesEachProductsReport()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 For Each Product In {"Plate", "Milazo", "Wheel", "Heatpipe", "Wrap Around"}
                     Dim Index As Integer = ChooseProduct(F, Product)
                     If Index = 1 Then F.MiniTabs1.PLSpacingUnit.SelectedIndex = 0
                     ' Airflows in l/s, and a heat pipe wider than one unit.
                     For Each Unit As ComboBox In {F.MiniTabs1.genOAAirflowUnit, F.MiniTabs1.genRAAirflowUnit, F.MiniTabs1.USOAAirflowUnit}
                         Unit.SelectedIndex = 1
                     Next
                     For Each Airflow As TextBox In {F.MiniTabs1.genOAAirFlowS, F.MiniTabs1.genRAAirFlowS, F.MiniTabs1.USOAAirFlow}
                         Airflow.Text = "3000"
                     Next
                     F.MiniTabs1.HPTubeFace.Text = "40"
                     SelectProduct(F, Index)
                     ' Metric reports, whatever unit system the last session used.
                     If F.ClsCalculs.VarUnit <> MelneLin.clsInterClass.UnitType.Metric Then Press(F, "btn5")
                     Dim Calculated As Object = SummerCalculation(F, Product)

                     Dim Report As Dictionary(Of String, String) = PrintedReport(F)
                     Assert.Equal(F.ModelNumber & If(Index = 3, " (Multiple units)", ""), Report("Model"))
                     Assert.Equal("l/s", Report("Airflow Unit"))
                     Assert.Equal("3000", Report("T2").Split({vbCrLf}, StringSplitOptions.None)(1))
                     If Index < 4 Then Assert.InRange(CDbl(Report("Net Supply Airflow") - 3000 * (1 - Calculated.EATR / 100)), -1.0, 1.0)
                     Assert.Equal(CStr(Calculated.SEffec), Report("Eff S"))
                     If Index = 1 Then
                         ' A metric report gives the spacing in mm, as the plate's list shows it.
                         Assert.Equal(F.MiniTabs1.PLSpacing.Text, Report("Spacing"))
                         Assert.Contains(F.MiniTabs1.cboPlateType.Text, Report("Plate Type Desc"))
                     End If
                 Next
             End Sub)
    End Sub

    ''' <summary>
    ''' Prints the selection and reads the PDF back: each value under its prompt.
    ''' </summary>
    Private Shared Function PrintedReport(F As MelneLin.MainForm) As Dictionary(Of String, String)
        Dim Before As String() = IO.Directory.GetFiles(IO.Path.GetTempPath(), "*.pdf")
        Press(F, "btn4")
        Dim Pdf As String = Assert.Single(IO.Directory.GetFiles(IO.Path.GetTempPath(), F.ClsCalculs.ModelNo.Replace("/", "_") & "_SUMMER_*.pdf").Except(Before))
        Dim Texts As String() = System.Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(Pdf, System.Text.Encoding.GetEncoding(28591)), "\(((?:\\.|[^\\)])*)\) Tj").Cast(Of System.Text.RegularExpressions.Match) _
            .Select(Function(M) System.Text.RegularExpressions.Regex.Replace(M.Groups(1).Value, "\\([0-7]{3}|.)", Function(E) If(E.Groups(1).Length = 3, ChrW(Convert.ToInt32(E.Groups(1).Value, 8)).ToString, E.Groups(1).Value))).ToArray()
        IO.File.Delete(Pdf)
        ' The report's name, then each prompt with its value.
        Dim Values As New Dictionary(Of String, String)
        For I As Integer = 1 To Texts.Length - 2 Step 2
            Values(Texts(I)) = Texts(I + 1)
        Next
        Return Values
    End Function
End Class
