Imports System.Reflection
Imports System.Threading

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's main form as My.Application makes it, behind the licence: the stored key fails
''' the licence check, so the form starts with no feature, and a test gives it the licence's feature
''' bits through GetOptions. The program's default form instance belongs to the thread that made it,
''' so every test body runs on that one thread; so does every test that makes a control, since Mono's
''' Windows Forms and GDI+ can crash when two threads use them at once. Message boxes and file
''' dialogs are answered as a user would.
''' </summary>
Friend Module Program
    Private Ui As Control
    Private Started As MelneLin.MainForm
    Private ReadOnly Answerer As New Queue(Of Object)
    ''' <summary>Title and text of each message box shown, in order.</summary>
    Friend ReadOnly MessagesShown As New List(Of String)
    ''' <summary>A scratch folder of the tests.</summary>
    Friend ReadOnly Scratch As String = IO.Path.Combine(IO.Path.GetTempPath(), "melnelin-tests-" & Guid.NewGuid().ToString("N"))

    Sub New()
        ' A home of the tests' own: the file dialogs browse it, and the program stores its settings there.
        Environment.SetEnvironmentVariable("HOME", Scratch)
        IO.Directory.CreateDirectory(Scratch)
    End Sub

    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private UiFailure As Exception
    Private Stuck As Boolean

    ''' <summary>
    ''' Runs Body on the form's thread and rethrows what it throws. That thread takes each body from
    ''' a queue, not from a message of its own loop, so a dialog that the body opens runs its own
    ''' loop as it does in the program.
    ''' </summary>
    Sub OnUi(Body As Action)
        If Stuck Then Throw New TimeoutException("An earlier test left the form's thread waiting.")
        If Ui Is Nothing Then
            Dim T As New Thread(Sub()
                                    ' Each run starts from the settings of a first start, whatever an earlier run stored.
                                    ' Made on this thread: My.Settings makes My.Application, whose Windows Forms
                                    ' start on another thread left this one waiting now and then.
                                    ' Mono's Settings.Reset keeps what the settings file holds, so each setting is given its default.
                                    For Each Setting As Configuration.SettingsProperty In MelneLin.My.Settings.Properties
                                        MelneLin.My.Settings(Setting.Name) = New Configuration.SettingsPropertyValue(Setting).PropertyValue
                                    Next
                                    Ui = New Control()
                                    Ui.CreateControl()
                                    ' What an event handler throws fails the test instead of opening Mono's error dialog.
                                    AddHandler Application.ThreadException, Sub(sender, e) UiFailure = e.Exception
                                    Dim Answer As New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                                    AddHandler Answer.Tick, AddressOf AnswerDialogs
                                    Do
                                        Dim Task As Action = Nothing
                                        If Work.TryTake(Task, 50) Then Task() Else Application.DoEvents()
                                    Loop
                                End Sub)
            T.IsBackground = True
            T.SetApartmentState(ApartmentState.STA)
            T.Start()
        End If
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEvent(False)
        Work.Add(Sub()
                     UiFailure = Nothing
                     Try
                         Body()
                     Catch ex As Exception
                         Failure = ex
                     End Try
                     If Failure Is Nothing Then Failure = UiFailure
                     Done.Set()
                 End Sub)
        Stuck = Not Done.WaitOne(TimeSpan.FromMinutes(3))
        If Stuck Then Throw New TimeoutException("The test did not end within 3 minutes.")
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>
    ''' The answers to the next dialogs, in order: a MsgBoxResult for a message box, a file name for a
    ''' file dialog. A message box with no answer left is closed with OK.
    ''' </summary>
    Sub AnswerNext(ParamArray Answers() As Object)
        Answerer.Clear()
        MessagesShown.Clear()
        For Each A In Answers
            Answerer.Enqueue(A)
        Next
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not F.Visible Then Continue For
            If F.GetType().Name = "MessageBoxForm" Then
                MessagesShown.Add(F.Text & ": " & FieldValue(F, "msgbox_text"))
                F.DialogResult = If(Answerer.Count > 0 AndAlso TypeOf Answerer.Peek() Is MsgBoxResult, CType(Answerer.Dequeue(), DialogResult), DialogResult.OK)
            ElseIf F.GetType().Name = "DialogForm" Then
                Dim Dialog As FileDialog = FieldValue(F, "owner")
                If Answerer.Count = 0 OrElse TypeOf Answerer.Peek() IsNot String Then
                    CallMember(Dialog, "OnClickCancelButton", Dialog, EventArgs.Empty)
                Else
                    CType(FieldValue(Dialog, "fileNameComboBox"), ComboBox).Text = Answerer.Dequeue()
                    CallMember(Dialog, "OnClickOpenSaveButton", Dialog, EventArgs.Empty)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' A new main form, started as the program starts it, with the licence's feature bits Bits.
    ''' </summary>
    Function MainForm(Optional Bits As Integer = 0) As MelneLin.MainForm
        If Started IsNot Nothing Then Started.Dispose()
        ' The unit system and language that the last form stored as it closed: each form starts in
        ' metric and English unless a test chooses otherwise after this.
        MelneLin.My.Settings.Units = MelneLin.clsInterClass.UnitType.Metric
        MelneLin.My.Settings.UserLangPref = "En-US"
        ' A stored key that fails the licence check: no activation dialog and no feature.
        MelneLin.My.Settings.Key = "TEST"
        MelneLin.My.Settings.LastPathUsed = Scratch
        CallMember(New MelneLin.My.MyApplication, "OnCreateMainForm")
        Started = MelneLin.modMain.frm
        ' The test host's own arguments name no project.
        Started.FileToLoadOnStartup = ""
        Started.Show()
        Application.DoEvents()
        ' The licence's options, then the rest of the start with them, as Form1_Load runs it.
        CallMember(Started, "GetOptions", CStr(Bits))
        CallMember(Started, "Form1_Load", Started, EventArgs.Empty)
        Application.DoEvents()
        Return Started
    End Function

    ''' <summary>Chooses a product and refreshes, as a user does.</summary>
    Sub SelectProduct(F As MelneLin.MainForm, Product As Integer)
        F.ProductTypeHX1.SelectedIndex = Product
        Application.DoEvents()
        CallMember(F, "btnRefreshHX1_MouseUp", F.btnRefreshHX1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Chooses Product as a user does ("Plate" the IPE6-PM plate, "Milazo", "Wheel", "Heatpipe" or
    ''' "Wrap Around") and returns its index in the product list.
    ''' </summary>
    Function ChooseProduct(F As MelneLin.MainForm, Product As String) As Integer
        Dim Index As Integer = Math.Max(1, Array.IndexOf({"Milazo", "Plate", "Wheel", "Heatpipe", "Wrap Around"}, Product))
        F.ProductTypeHX1.SelectedIndex = Index
        If Index = 1 Then F.MiniTabs1.cboPlateType.SelectedItem = If(Product = "Milazo", "Milazo", "IPE6-PM")
        Return Index
    End Function

    ''' <summary>The summer calculation object that the chosen product's refresh fills.</summary>
    Function SummerCalculation(F As MelneLin.MainForm, Product As String) As Object
        Return Choose(F.ProductTypeHX1.SelectedIndex, If(Product = "Milazo", CObj(F.ClsCalculs.ClsMilazoSUMMER), F.ClsCalculs.ClsPlateSUMMER), F.ClsCalculs.ClsWhSUMMER, F.ClsCalculs.ClsPipeSUMMER, F.ClsCalculs.ClsPipeSUMMER)
    End Function

    Function DrawnImage(C As Control) As Bitmap
        Dim Bmp As New Bitmap(C.Width, C.Height)
        C.DrawToBitmap(Bmp, New Rectangle(0, 0, C.Width, C.Height))
        Return Bmp
    End Function

    Function FieldValue(Target As Object, Name As String) As Object
        Dim T As Type = Target.GetType()
        While T.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance) Is Nothing
            T = T.BaseType
        End While
        Return T.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Target)
    End Function

    Function CallMember(Target As Object, Name As String, ParamArray Args() As Object) As Object
        Dim T As Type = Target.GetType()
        While T.GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly) Is Nothing
            T = T.BaseType
        End While
        Return T.GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).Invoke(Target, Args)
    End Function

    ''' <summary>
    ''' Runs Script on a display of its own with a fresh home folder and returns its output. The
    ''' script starts the built program with $EXE, waits for a window with find and clicks a button
    ''' with press, each by its caption (Mono names each control's window after its text). xdotool's
    ''' search ends with an X error when a window goes while it looks, so find looks again.
    ''' </summary>
    Function RunProgram(Home As String, Script As String, ParamArray Args() As String) As String
        Dim Exe As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "MelneLin", "src", "bin", "Debug", "net48", "MelneLin.exe"))
        Dim Press As String = "find() { W=; until [ -n ""$W"" ]; do W=$(xdotool search --sync --onlyvisible --name ""^$1$"" 2>/dev/null | sort -n | tail -1); done; }; " &
            "press() { find ""$1""; sleep 1; xdotool mousemove --window $W 3 3 click 1; }; "
        ' Ended after 4 minutes, with all it started, if a window it waits for never shows.
        Dim Info As New ProcessStartInfo("timeout", "-k 10 240 xvfb-run -a -s ""-screen 0 1280x1024x24"" bash -c """ & (Press & Script).Replace("""", "\""") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = IO.Path.GetDirectoryName(Exe)}
        Info.EnvironmentVariables("HOME") = Home
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Info.EnvironmentVariables("EXE") = Exe & If(Args.Length > 0, " '" & String.Join("' '", Args) & "'", "")
        Using P As Process = Process.Start(Info)
            Dim Output As String = P.StandardOutput.ReadToEnd()
            P.WaitForExit()
            Return Output
        End Using
    End Function

    ''' <summary>The settings the program stored under Home.</summary>
    Function StoredSettings(Home As String) As Xml.XmlDocument
        Dim Doc As New Xml.XmlDocument
        Doc.Load(IO.Directory.GetFiles(Home, "user.config", IO.SearchOption.AllDirectories)(0))
        Return Doc
    End Function

    ''' <summary>A stored setting; the program stores only those that differ from their default.</summary>
    Function Stored(Doc As Xml.XmlDocument, Name As String) As String
        Dim Node As Xml.XmlNode = Doc.SelectSingleNode("//setting[@name='" & Name & "']/value")
        Return If(Node Is Nothing, MelneLin.My.MySettings.Default.Properties(Name).DefaultValue, Node.InnerText)
    End Function
End Module
