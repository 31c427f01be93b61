Imports Xunit

''' <summary>
''' The Defrost and Economy tabs, the dimensions dialog and the exchange rates of the Options dialog,
''' behind the licence with the feature bits that enable them.
''' </summary>
Public Class DefrostEconomyTests
    ''' <summary>
    ''' Drives the main form's Defrost and Economy tabs, its Dimensions dialog and the exchange
    ''' rates of its Options dialog by calling the form's own handlers, passing this one shared
    ''' left-click argument where a mouse handler is called. The tests then check the calculation
    ''' objects, the shown texts and the drawn tab images, and use Differ to tell two drawings
    ''' apart. A dialog shown modally blocks the call that opens it, so WhenShown is armed before
    ''' that call and acts on the dialog from timer ticks. The Options test also runs a rate service
    ''' on a free loopback port, fed from a scratch CSV.
    ''' </summary>
    Private Shared ReadOnly Click As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)

    ''' <summary>
    ''' Runs Act on a shown form of type T at each tick until it returns True; a form still open
    ''' after 20 s is closed, so a dialog that never gets what Act waits for fails the test.
    ''' </summary>
    Private Shared Sub WhenShown(Of T As Form)(Act As Func(Of T, Boolean))
        ' The deadline is taken when WhenShown is called, not when the dialog appears. A Windows
        ' Forms timer ticks on the UI thread, so it keeps ticking inside the message loop of a
        ' modal dialog opened after WhenShown returns.
        Dim Deadline As Date = Now.AddSeconds(20)
        Dim Tick As New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
        AddHandler Tick.Tick, Sub()
                                  ' ToArray takes a snapshot, so closing a form during the loop
                                  ' does not change the collection being walked.
                                  For Each Shown In Application.OpenForms.OfType(Of T)().ToArray()
                                      ' Act runs first on every tick; only once it has returned
                                      ' False past the deadline is the form closed without it
                                      ' having succeeded.
                                      If Shown.Visible AndAlso (Act(Shown) OrElse Now > Deadline) Then
                                          ' Disposing the timer stops further ticks, and the
                                          ' Visible check skips Close when Act has already closed
                                          ' the dialog itself.
                                          Tick.Dispose()
                                          If Shown.Visible Then Shown.Close()
                                      End If
                                  Next
                              End Sub
    End Sub

    ''' <summary>
    ''' Checks every third pixel in each direction; a 300 x 200 image gives 100 x 67 = 6700 samples.
    ''' A change lying only between samples reads as no change, and B must be at least as large as
    ''' A.
    ''' </summary>
    Private Shared Function Differ(A As Bitmap, B As Bitmap) As Boolean
        For X As Integer = 0 To A.Width - 1 Step 3
            For Y As Integer = 0 To A.Height - 1 Step 3
                If A.GetPixel(X, Y) <> B.GetPixel(X, Y) Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub DefrostTabShowsTheProjectTexts()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 Dim Shown = Function() {F.Label1.Text, F.Label2.Text, F.Label3.Text, F.Label4.Text}
                 Assert.Equal({"", "", "", ""}, Shown())
                 F.txtProject.Text = "Tower"
                 F.txtUnit.Text = "AHU-1"
                 F.txtClient.Text = "Acme"
                 F.txtQuote.Text = "Q-12"
                 Assert.Equal({"Tower", "AHU-1", "Acme", "Q-12"}, Shown())
                 ' New empties them again.
                 AnswerNext(MsgBoxResult.No)
                 ' btn1 is the New button, as its NewClick event in ButtonBarClicksRaiseEvents
                 ' shows.
                 CallMember(F.ButtonBar1, "btn1_MouseClick", F.ButtonBar1, Click)
                 Assert.Equal({"", "", "", ""}, Shown())
             End Sub)
    End Sub

    <Fact>
    Public Sub DefrostHoldsTheSetPointOrTheSpeed()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm(512)
                 ' The defrost wheel is the selected one: field installed, with its EATR and OACF.
                 F.MiniTabs1.genEATR_OACF.Checked = True
                 F.MiniTabs1.whFieldInsta.Checked = True
                 SelectProduct(F, 2)
                 ' Raises the tab change that a click on column 4 of the tab header would raise,
                 ' which shows the Defrost tab.
                 CallMember(F, "TabHeader_TabChanged", 4)
                 F.MiniTabsPlain2.Chk_T4.Checked = True
                 F.MiniTabsPlain2.Def_T4.Text = "5"
                 CallMember(F, "btnRefreshFrost_MouseUp", F.btnRefreshFrost, Click)
                 Dim D As prjClsWheels.ClsWheel = F.ClsCalculs.ClsWhWINTER_Defrost
                 Assert.False(D.Err, D.ErrMsg)
                 ' A set point of 5 is met when the leaving exhaust lands within half a degree of
                 ' it.
                 Assert.InRange(D.T4C, 4.5, 5.5)
                 Assert.StartsWith("I4R-", D.Model)
                 Assert.True(D.EATR > 0 And D.EATR = F.ClsCalculs.ClsWhWINTER.EATR)
                 ' The sheet shows the leaving exhaust of the defrost wheel.
                 Assert.Equal(Math.Round(D.T4C, 1), CDbl(F.Cls.DetailsT3(2).Value))
                 Dim AtSetPoint As Bitmap = DrawnImage(F.Tab4Background)
                 ' A set point that the exhaust stays above even at full speed leaves the full 18 rpm.
                 F.MiniTabsPlain2.Def_T4.Text = "2"
                 CallMember(F, "btnRefreshFrost_MouseUp", F.btnRefreshFrost, Click)
                 Assert.Equal(18.0, F.ClsCalculs.ClsWhWINTER_Defrost.RPM)

                 ' With the speed box checked, the fixed 3 rpm is used instead of the set point,
                 ' and the drawing must change from the set-point one.
                 F.MiniTabsPlain2.Chk_RPM.Checked = True
                 F.MiniTabsPlain2.Def_RPM.Text = "3"
                 CallMember(F, "btnRefreshFrost_MouseUp", F.btnRefreshFrost, Click)
                 D = F.ClsCalculs.ClsWhWINTER_Defrost
                 Assert.Equal(3.0, D.RPM)
                 Assert.Equal(Math.Round(D.T4C, 1), CDbl(F.Cls.DetailsT3(2).Value))
                 Assert.True(Differ(AtSetPoint, DrawnImage(F.Tab4Background)))

                 ' A plate's defrost is its winter selection, Milazo's too.
                 F.ProductTypeHX1.SelectedIndex = 1
                 For Each Plate In {"IPE6-PM", "Milazo"}
                     F.MiniTabs1.cboPlateType.SelectedItem = Plate
                     SelectProduct(F, 1)
                     CallMember(F, "btnRefreshFrost_MouseUp", F.btnRefreshFrost, Click)
                     ' CObj gives both branches of If the common type Object, since the Milazo and
                     ' plate classes differ.
                     Dim W As Object = If(Plate = "Milazo", CObj(F.ClsCalculs.ClsMilazoWINTER), F.ClsCalculs.ClsPlateWINTER)
                     Dim P As Object = If(Plate = "Milazo", CObj(F.ClsCalculs.ClsMilazoWINTER_Defrost), F.ClsCalculs.ClsPlateWINTER_Defrost)
                     ' P and W are Object, so Err, Model and T4C are resolved at run time and both
                     ' classes need only members of those names.
                     Assert.False(P.Err, Plate & ": " & P.ErrMsg)
                     Assert.NotEqual("", P.Model)
                     Assert.Equal(W.Model, P.Model)
                     Assert.Equal(W.T4C, P.T4C)
                     Assert.Equal(P.T4C, F.ClsCalculs.Winter_D_MetricVars(21))
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub EconomyDrawsTheSavingsWhereTheSelectionRuns()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm(1024)
                 CallMember(F, "TabHeader_TabChanged", 5)
                 ' Drawn before any product is selected, as the baseline the Winnipeg drawing must
                 ' differ from.
                 Dim Empty As Bitmap = DrawnImage(F.Tab5Background)
                 SelectProduct(F, 2)
                 With F.MiniTabsPlain1
                     .cboLocation.SelectedItem = "Winnipeg MB"
                     .cboOperatingHour.SelectedItem = "24 h / 7 days"
                     .ECCoolingValue.Text = "0.1"
                     .ECHeatingValue.Text = "0.4"
                 End With
                 ' Returning to tab 5 after changing the inputs is what fills clsEcono for this
                 ' test.
                 CallMember(F, "TabHeader_TabChanged", 5)
                 Dim E As ClsEcono.ClsEconomics = F.clsEcono
                 ' Heating energy and dollars, then cooling energy and dollars.
                 Dim Cold() As Double = {E.SEConsHeatWR, E.SECostHeatWR, E.SEConsCoolWR + E.LEConsCoolWR, E.SECostCoolWR + E.LECostCoolWR}
                 Assert.True(Cold(0) > 0 And Cold(1) > 0)
                 Dim Winnipeg As Bitmap = DrawnImage(F.Tab5Background)
                 Assert.True(Differ(Empty, Winnipeg))

                 ' Only the location changes here, so the fields of the same E read differently
                 ' afterwards; Miami must need less heating and more cooling than Winnipeg.
                 F.MiniTabsPlain1.cboLocation.SelectedItem = "Miami FL"
                 Dim Hot() As Double = {E.SEConsHeatWR, E.SECostHeatWR, E.SEConsCoolWR + E.LEConsCoolWR, E.SECostCoolWR + E.LECostCoolWR}
                 Assert.True(Hot(0) < Cold(0) And Hot(1) < Cold(1) And Hot(2) > Cold(2) And Hot(3) > Cold(3))
                 Assert.True(Differ(Winnipeg, DrawnImage(F.Tab5Background)))
             End Sub)
    End Sub

    ''' <summary>The dimensions dialog that the Dimensions button opens, read while it is shown.</summary>
    Private Shared Function ShownDimensions(F As MelneLin.MainForm) As MelneLin.frmDimensions.DimDetails
        ' Shown is filled by the tick that runs while the dialog is up; it stays unfilled if the
        ' dialog never appears, which the NotNull check catches.
        Dim Shown As MelneLin.frmDimensions.DimDetails
        WhenShown(Of MelneLin.frmDimensions)(Function(D)
                                                 Shown = D.Dimensions
                                                 ' Button1 closes the dialog, so WhenShown's own
                                                 ' Close is skipped.
                                                 D.Button1.PerformClick()
                                                 Return True
                                             End Function)
        CallMember(F, "btnDimensions_MouseUp", F.btnDimensions, Click)
        Assert.NotNull(Shown.Dimensions)
        Return Shown
    End Function

    Private Shared Function Figure(Line As String) As Double
        ' Takes the 10 characters from column 22 of a dimension line; if they read "    1219.2",
        ' the figure is 1219.2.
        Return CDbl(Line.Substring(22, 10))
    End Function

    <Fact>
    Public Sub DimensionsShowTheSelectionInTheShownUnits()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 SelectProduct(F, 2)
                 Dim Metric = ShownDimensions(F)
                 ' Closing the dialog gives the main form back.
                 Assert.True(F.Enabled)
                 ' The Measure click switches the shown units, so the second reading is in inches.
                 CallMember(F, "ButtonBar1_MeasureClick", F.ButtonBar1, EventArgs.Empty)
                 Dim Imperial = ShownDimensions(F)
                 Assert.Equal("Energy Recovery Wheel " & F.ModelNumber, Metric.Type)
                 Assert.Equal({"mm", "mm", "mm"}, Metric.Units)
                 Assert.Equal({"in", "in", "in"}, Imperial.Units)
                 For i As Integer = 0 To 2
                     Assert.True(Figure(Metric.Dimensions(i)) > 0)
                     ' Each metric figure must be within 1 mm of the inch figure times 25.4; 48 in
                     ' allows 1218.2 to 1220.2 mm.
                     Assert.InRange(Figure(Metric.Dimensions(i)), Figure(Imperial.Dimensions(i)) * 25.4 - 1, Figure(Imperial.Dimensions(i)) * 25.4 + 1)
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub OptionsFetchTheRatesAndThePriceFollows()
        ' Listening on port 0 gets a free port from the system, and stopping at once leaves it for
        ' the rate service.
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Dim Address As String = "http://127.0.0.1:" & CType(Free.LocalEndpoint, Net.IPEndPoint).Port & "/CurrencyConvertor.asmx"
        Free.Stop()
        Dim Rates As String = IO.Path.Combine(Scratch, "rates.csv")
        ' Rates per CAD; the dialog is expected to show their inverses, 1 / 1.25 = 0.8 and 1 / 1.5
        ' = 0.6667 to four places.
        IO.File.WriteAllLines(Rates, {"CAD,1", "USD,1.25", "EUR,1.5"})
        Dim Service As New CurrencyConvertor.RateService(Address & "/", Rates)
        Service.Start()
        Try
            OnUi(Sub()
                     MelneLin.My.Settings.ExchangeRateService = Address
                     MelneLin.My.Settings.CurrencyHX1 = 0
                     MelneLin.My.Settings.ExchUSD = "0.75"
                     Dim F As MelneLin.MainForm = MainForm(1)
                     SelectProduct(F, 2)
                     Assert.True(F.OptionsHX1.Visible)
                     Dim Before As Double = F.ClsCalculs.PriceHX1
                     Dim Fetched() As String = {}
                     ' Update is enabled once the dialog has reached the service.
                     WhenShown(Of MelneLin.frmOptions)(Function(O)
                                                           ' Returning False makes WhenShown try again on the
                                                           ' next tick until Update is enabled.
                                                           If Not O.Button1.Enabled Then Return False
                                                           O.Button1.PerformClick()
                                                           Fetched = {O.TextBox1.Text, O.TextBox2.Text}
                                                           O.Button3.PerformClick()
                                                           O.Button2.PerformClick()
                                                           Return True
                                                       End Function)
                     CallMember(F, "OptionsHX1_Click", F.OptionsHX1, EventArgs.Empty)
                     Assert.True(F.Enabled)
                     Assert.Equal({"0.8", "0.6667"}, Fetched)
                     Assert.Equal({"0.8", "0.6667"}, {MelneLin.My.Settings.ExchUSD, MelneLin.My.Settings.ExchEUR})
                     Assert.True(Before > 0)
                     ' The price must scale by the new rate over the old, to one decimal: a price
                     ' of 1000 at 0.75 becomes 1066.67 at 0.8.
                     Assert.Equal(Before / 0.75 * 0.8, F.ClsCalculs.PriceHX1, 1)
                 End Sub)
        Finally
            ' Stopped in Finally so a failed assertion on the UI thread still releases the port.
            Service.Stop()
        End Try
    End Sub
End Class
