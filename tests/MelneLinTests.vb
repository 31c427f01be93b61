Imports Xunit

''' <summary>
''' The program starts behind its licence dialog, the dialog checks what it is given, a refresh draws
''' each product's selection, and a project file reads back into the same inputs.
''' </summary>
Public Class MelneLinTests

    <Fact>
    Public Sub StartShowsActivationAndCancelEnds()
        ' Each test keeps its own home folder under Scratch, so settings stored by one test never
        ' reach another.
        Dim Home As String = IO.Path.Combine(Scratch, "start")
        ' The Activation dialog waits for an answer; its Cancel button ends the program.
        Dim Output As String = RunProgram(Home, "mono $EXE & P=$!; sleep 15; kill -0 $P && echo WAITING; press Cancel; wait $P; echo ENDED")
        Assert.Contains("WAITING", Output)
        Assert.Contains("ENDED", Output)
        ' A cancelled start stores no key.
        Assert.Equal("", Stored(StoredSettings(Home), "Key"))
        ' A setting left at its default is stored as it is, so the next start still converts the rate.
        Assert.Equal("1", Stored(StoredSettings(Home), "ExchEUR"))
    End Sub

    <Fact>
    Public Sub RegistrationComesBackAtTheNextStart()
        Dim Home As String = IO.Path.Combine(Scratch, "registration")
        ' The four fields typed, the request asked for (its file dialog cancelled), then Cancel.
        RunProgram(Home, "mono $EXE & P=$!; find Cancel; find ' '; xdotool mousemove --window $W 200 65 click 1; " &
                   "for T in Ann Tremblay Acme ann@acme.com; do xdotool type --delay 50 $T; xdotool key Tab; done; " &
                   "press 'Create Activation request PDF'; find 'Save As'; press Cancel; sleep 2; press Cancel; wait $P")
        ' The typed company name must be stored even though both the file dialog and the
        ' activation dialog were cancelled.
        Assert.Equal("Acme", Stored(StoredSettings(Home), "UserCoName"))
        ' The next start holds them, so Ok finds only the key wrong and asks whether to go on.
        Dim Output As String = RunProgram(Home, "mono $EXE & P=$!; press Ok; sleep 5; xdotool search --onlyvisible --name '^Yes$' >/dev/null && echo HELD; kill $P")
        Assert.Contains("HELD", Output)
    End Sub

    <Fact>
    Public Sub ResetInfosClearsTheRegistration()
        Dim Home As String = IO.Path.Combine(Scratch, "reset")
        RunProgram(Home, "mono $EXE & P=$!; press Cancel; wait $P")
        ' A registration stored beside the program's own settings.
        Dim Config As String = IO.Directory.GetFiles(Home, "user.config", IO.SearchOption.AllDirectories)(0)
        Dim Names As String = ""
        For Each Name In {"UserFirstName", "UserLastName", "UserCoName", "EmailAdress"}
            Names &= "<setting name=""" & Name & """ serializeAs=""String""><value>Registered</value></setting>"
        Next
        ' The whole file is overwritten, so these four settings are the only ones it holds.
        IO.File.WriteAllText(Config, "<?xml version=""1.0"" encoding=""utf-8""?><configuration><userSettings><MelneLin.My.MySettings>" & Names & "</MelneLin.My.MySettings></userSettings></configuration>")
        Assert.Equal("Registered", Stored(StoredSettings(Home), "UserCoName"))
        ' Reset infos asks, clears the registration, says so and ends the program.
        Dim Output As String = RunProgram(Home, "mono $EXE & P=$!; press 'Reset infos'; press Yes; press OK; wait $P; echo ENDED")
        Assert.Contains("ENDED", Output)
        Dim Doc As Xml.XmlDocument = StoredSettings(Home)
        ' Key was not written, yet it must also read empty after the reset.
        For Each Name In {"UserFirstName", "UserLastName", "UserCoName", "EmailAdress", "Key"}
            Assert.Equal("", Stored(Doc, Name))
        Next
    End Sub

    <Fact>
    Public Sub ActivationChecksInputsAndKeyAndWritesTheRequest()
        OnUi(Sub()
                 Dim A As New MelneLin.Activation
                 A.Show()
                 A.TextBox1.Text = ""
                 A.TextBox2.Text = "Tremblay"
                 A.TextBox3.Text = "Acme"
                 A.TextBox4.Text = "ann@acme.example"
                 ' Each pass restores the three fields and then spoils exactly one: an empty first
                 ' name, an empty company, or an address with no dot after the @. The last name is
                 ' never emptied here.
                 For Each Wrong In {Sub() A.TextBox1.Text = "", Sub() A.TextBox3.Text = "", Sub() A.TextBox4.Text = "ann@acme"}
                     A.TextBox1.Text = "Ann"
                     A.TextBox3.Text = "Acme"
                     A.TextBox4.Text = "ann@acme.example"
                     Wrong()
                     AnswerNext()
                     A.OK_But.PerformClick()
                     Application.DoEvents()
                     Assert.Contains("You must provide all the informations", Assert.Single(MessagesShown))
                     ' Exactly one message must come from this click. DialogResult None means the
                     ' dialog stays open.
                     Assert.Equal(DialogResult.None, A.DialogResult)
                 Next
                 A.TextBox1.Text = "Ann"
                 A.TextBox3.Text = "Acme"
                 A.TextBox4.Text = "ann@acme.example"

                 ' Setting the text alone must update the status line, with no button pressed.
                 A.SerialNumber.Text = "0000-1111-2222-3333-4444-5555-66"
                 Assert.Equal("Invalid Key.  Please Try again!", A.Stat.Text)

                 Dim Pdf As String = IO.Path.Combine(Scratch, "request.pdf")
                 Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
                 AnswerNext(Pdf)
                 A.AskSerialEmail.PerformClick()
                 ' Code page 28591 is ISO-8859-1, which maps every byte to one character, so the
                 ' PDF bytes can be searched as text.
                 Dim Content As String = IO.File.ReadAllText(Pdf, System.Text.Encoding.GetEncoding(28591))
                 Assert.StartsWith("%PDF", Content)
                 For Each Held In {"Acme", A.ActivationCode.Text, "Ann Tremblay", "ann@acme.example"}
                     ' "(…) Tj" is the PDF operator that shows a literal string. Each value must
                     ' appear as one uncompressed text run, with the names joined as "Ann
                     ' Tremblay".
                     Assert.Contains("(" & Held & ") Tj", Content)
                 Next
                 A.Dispose()
             End Sub)
    End Sub

    <Fact>
    Public Sub RefreshDrawsEachProductWithItsModel()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 For Each Product In {"Plate", "Milazo", "Wheel", "Heatpipe", "Wrap Around"}
                     SelectProduct(F, ChooseProduct(F, Product))
                     Dim Calculated As Object = SummerCalculation(F, Product)
                     ' The failure message lists the plate and air-flow inputs the selection was
                     ' fed, so a failing product shows what it received.
                     Assert.False(F.ErrorPresentS, Product & ": " & F.ErrorPresentMsgS & String.Join(",", {F.MiniTabs1.PLHeight.Text, F.MiniTabs1.PLSSide.Text, F.MiniTabs1.PLESide.Text, F.MiniTabs1.PLSpacing.Text, F.MiniTabs1.genOAAirFlowS.Text, F.MiniTabs1.PLHeightUnit.Text, F.MiniTabs1.genOAAirflowUnit.Text}))
                     Assert.NotEqual("", Calculated.Model)
                     Assert.Equal(Calculated.Model, F.ModelNumber)
                     ' The seventh tab title must end with a space and the model number.
                     Assert.EndsWith(" " & Calculated.Model, F.Cls.TabTitles(6).Name)
                     Dim Sheet As Bitmap = DrawnImage(F.Tab1Background)
                     Dim Colours As New HashSet(Of Integer)
                     ' Along row 95, x runs from 270 to 830 in steps of 4, giving 141 samples. Two
                     ' or more colours mean something was drawn there and the area is not a flat
                     ' background.
                     For X As Integer = 270 To 830 Step 4
                         Colours.Add(Sheet.GetPixel(X, 95).ToArgb())
                     Next
                     Assert.True(Colours.Count > 1, Product & " draws no sheet")
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub ProjectFileReadsBackIntoTheSameInputs()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 For Each Product In {2, 1}
                     ' Index 1 gets a plate type and index 2 a wheel diameter, as the If below
                     ' sets.
                     F.ProductTypeHX1.SelectedIndex = Product
                     F.txtProject.Text = "Tower " & Product
                     F.MiniTabs1.genOAAirFlowS.Text = "4321"
                     F.MiniTabs1.genEATR_OACF.Checked = True
                     If Product = 1 Then F.MiniTabs1.cboPlateType.SelectedItem = "ICE2" Else F.MiniTabs1.whDiameter.SelectedIndex = 3
                     Dim Saved As String() = {F.txtProject.Text, F.MiniTabs1.genOAAirFlowS.Text, F.MiniTabs1.cboPlateType.Text, F.MiniTabs1.whDiameter.Text}
                     Dim Path As String = IO.Path.Combine(Scratch, "project" & Product & ".wpf")
                     ' Neither ClsXML nor clsSaveLoad is handed F, so the assertions show that the
                     ' form they save from and load into is F.
                     Dim X As New MelneLin.ClsXML
                     X.SaveFile(Path)

                     CallMember(F, "ClearDisplay", 0)
                     ' The box is cleared by hand, so reading True after the load can only have
                     ' come from the file.
                     F.MiniTabs1.genEATR_OACF.Checked = False
                     Dim L As New MelneLin.clsSaveLoad
                     L.LoadFileFromXML(Path)
                     Assert.Equal(Product, F.ProductTypeHX1.SelectedIndex)
                     Assert.Equal(Saved, {F.txtProject.Text, F.MiniTabs1.genOAAirFlowS.Text, F.MiniTabs1.cboPlateType.Text, F.MiniTabs1.whDiameter.Text})
                     Assert.True(F.MiniTabs1.genEATR_OACF.Checked)
                 Next
             End Sub)
    End Sub
End Class
