Imports Xunit

''' <summary>
''' The selection tab behind the licence: each product's inputs, the seasons, units and language of
''' the sheet, the modified state, the price, the evaluation delay and the picture buttons.
''' </summary>
Public Class SelectionTabTests

    ''' <summary>
    ''' A single left-button press at X, Y with no wheel movement, for mouse handlers called through
    ''' CallMember; only some handlers read the position, such as the season header, where x = 200
    ''' lands on the winter half.
    ''' </summary>
    Private Shared Function Click(X As Integer, Y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)
    End Function

    ''' <summary>Whether two drawings match; with no B, whether A is of one colour.</summary>
    Private Shared Function Same(A As Bitmap, Optional B As Bitmap = Nothing) As Boolean
        ' Every third pixel in each direction is sampled: a 90 by 30 drawing costs 30 × 10 = 300
        ' reads instead of 2,700, and a difference that falls only between sampled pixels goes
        ' unseen.
        For X As Integer = 0 To A.Width - 1 Step 3
            For Y As Integer = 0 To A.Height - 1 Step 3
                ' With no B, each sampled pixel is compared with the top-left one, so a flat
                ' single-colour drawing counts as the same.
                If A.GetPixel(X, Y) <> If(B Is Nothing, A.GetPixel(0, 0), B.GetPixel(X, Y)) Then Return False
            Next
        Next
        ' Reached when no sampled pixel differs; an A with no width or height samples nothing and
        ' also returns True.
        Return True
    End Function

    <Fact>
    Public Sub EachProductShowsItsInputsAndTheButtonsFollowTheSelection()
        ' OnUi runs the body on the form's own thread and rethrows anything it or an event handler
        ' throws.
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 ' Drawn while the button is still disabled, before any selection, so that the end
                 ' of the test can tell the enabled painting apart from it.
                 Dim Disabled As Bitmap = DrawnImage(F.btnProdInfoHX1)
                 Assert.False(F.btnProdInfoHX1.Enabled)
                 ' Ordered so that Panels(Product - 1) is the input tab of product index Product,
                 ' which the visibility check below relies on.
                 Dim Panels() As Panel = {F.MiniTabs1.PlateTab1, F.MiniTabs1.WheelTab1, F.MiniTabs1.HeatpipeTab1, F.MiniTabs1.WrapAroundTab1}
                 ' The first refresh after the start names its model without an error box.
                 AnswerNext()
                 For Product As Integer = 1 To 4
                     F.ProductTypeHX1.SelectedIndex = Product
                     ' Without a chosen plate type the refresh button stays disabled, so the plate
                     ' needs a type before SelectProduct clicks it.
                     If Product = 1 Then F.MiniTabs1.cboPlateType.SelectedItem = "IPE6-PM"
                     SelectProduct(F, Product)
                     Assert.Equal(Product, CInt(F.MiniTabs1.ProductType))
                     For i As Integer = 0 To 3
                         ' Exactly one panel is visible: for Product 3, only Panels(2), the heat
                         ' pipe tab.
                         Assert.Equal(i = Product - 1, Panels(i).Visible)
                     Next
                     Assert.False(F.ErrorPresentS, F.ErrorPresentMsgS)
                 Next
                 ' AnswerNext cleared the list before the loop, so an empty list means no message
                 ' box appeared during any of the four refreshes.
                 Assert.Empty(MessagesShown)
                 ' The picture buttons paint their captions, brighter once they act on a selection.
                 Assert.True(F.btnProdInfoHX1.Enabled)
                 ' Comparing the two drawings of the same button shows that enabling it changed
                 ' how it paints.
                 Assert.False(Same(Disabled, DrawnImage(F.btnProdInfoHX1)))
                 ' Called with one bitmap, Same reports a flat colour, so False here means the
                 ' button painted something over its background.
                 Assert.False(Same(DrawnImage(F.btnQuoteHx1)))
                 Assert.False(Same(DrawnImage(F.btnWebSiteHX1)))
             End Sub)
    End Sub

    <Fact>
    Public Sub WinterMeasureAndFrenchRedrawTheSameSelection()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 SelectProduct(F, 2)
                 ' The sheet shows the outdoor temperature rounded to one decimal, so the
                 ' calculation's value is rounded the same way before being compared as text.
                 Assert.Equal(Math.Round(F.ClsCalculs.ClsWhSUMMER.T1C, 1).ToString(), F.Cls.DetailsT1(2).Value)
                 Assert.Equal(F.clsL.ReadValue("EN-US", MelneLin.clsLanguages.TextId.btnSummer), F.MiniTabs1.Seasons(0))

                 ' A click on the winter half of the season header shows the winter results.
                 CallMember(F.MiniTabs1, "OnMouseClick", Click(200, 10))
                 Assert.Equal(2, F.ClsCalculs.VarSeason)
                 ' Because the two seasons differ, the next check can pass only if the sheet
                 ' really switched to the winter object.
                 Assert.NotEqual(F.ClsCalculs.ClsWhSUMMER.T1C, F.ClsCalculs.ClsWhWINTER.T1C)
                 Assert.Equal(Math.Round(F.ClsCalculs.ClsWhWINTER.T1C, 1).ToString(), F.Cls.DetailsT1(2).Value)
                 Assert.Equal(Math.Round(F.ClsCalculs.ClsWhWINTER.SEffec, 1).ToString(), F.Cls.TabFooterDetails(1).Value)

                 ' Measure shows the same winter selection in °F.
                 Dim Model As String = F.Cls.TabTitles(6).Name
                 ' btn5 toggles the unit system; the second click, later in the test, brings the
                 ' sheet back to metric.
                 CallMember(F.ButtonBar1, "btn5_MouseClick", F.ButtonBar1, Click(1, 1))
                 Assert.Contains("°F", F.Cls.DetailsT1(2).Units)
                 ' °F = °C × 9 / 5 + 32, so -20 °C shows as -4 °F. Both sides are rounded to whole
                 ' degrees because the sheet rounds in its own unit.
                 Assert.Equal(Math.Round(F.ClsCalculs.ClsWhWINTER.T1C * 9 / 5 + 32), Math.Round(CDbl(F.Cls.DetailsT1(2).Value)))
                 ' The model title does not change, so switching units redraws the same selection
                 ' without selecting again.
                 Assert.Equal(Model, F.Cls.TabTitles(6).Name)

                 ' French captions on the sheet and the defrost inputs.
                 CallMember(F.ButtonBar1, "btnFrench_MouseClick", F.ButtonBar1, Click(1, 1))
                 Assert.Equal("Projet:", F.Cls.TabTitles(2).Name)
                 ' Only the "Model:" caption is translated; the model text that follows it stays
                 ' as it was.
                 Assert.Equal(Model.Replace("Model:", "Modèle:"), F.Cls.TabTitles(6).Name)
                 Assert.Equal("Poids", F.Cls.TabFooterHeader(8).Name)
                 Assert.Equal("FR-CA", F.MiniTabsPlain2.Language)

                 CallMember(F.ButtonBar1, "btnEnglish_MouseClick", F.ButtonBar1, Click(1, 1))
                 ' English and the second Measure click together return the sheet to the state the
                 ' test started from.
                 CallMember(F.ButtonBar1, "btn5_MouseClick", F.ButtonBar1, Click(1, 1))
                 Assert.Equal("Project:", F.Cls.TabTitles(2).Name)
             End Sub)
    End Sub

    <Fact>
    Public Sub EditsMarkTheProjectModifiedUntilSaved()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 SelectProduct(F, 2)
                 AnswerNext(IO.Path.Combine(Scratch, "modified.wpf"))
                 ' This first save has no file yet, so it opens the dialog, which receives the
                 ' path queued above.
                 CallMember(F.ButtonBar1, "btn3_MouseClick", F.ButtonBar1, Click(1, 1))
                 ' FieldValue returns Object, hence CBool; ProjectModified is a private field of
                 ' the form.
                 Assert.False(CBool(FieldValue(F, "ProjectModified")))
                 Assert.False(F.ButtonBar1.SaveEnabled)

                 ' An input asks for a refresh; a project box only marks the project.
                 F.MiniTabs1.genOAAirFlowS.Text = "4000"
                 Assert.True(CBool(FieldValue(F, "ProjectModified")))
                 Assert.True(F.ButtonBar1.SaveEnabled)
                 Assert.True(CBool(FieldValue(F, "SelectionChanged")))
                 ' The answer queue is empty now, so if a dialog appeared it would be cancelled
                 ' and the flag below would stay True; False therefore shows the save wrote the
                 ' known file directly.
                 CallMember(F.ButtonBar1, "btn3_MouseClick", F.ButtonBar1, Click(1, 1))
                 Assert.False(CBool(FieldValue(F, "ProjectModified")))
                 ' A project box such as the client name marks the project modified; this test
                 ' makes no claim about SelectionChanged here.
                 F.txtClient.Text = "Acme"
                 Assert.True(CBool(FieldValue(F, "ProjectModified")))
                 Assert.True(F.ButtonBar1.SaveEnabled)

                 ' New now asks to save.
                 AnswerNext(MsgBoxResult.No)
                 ' The No answer discards the change, so New clears the flag without saving.
                 CallMember(F.ButtonBar1, "btn1_MouseClick", F.ButtonBar1, Click(1, 1))
                 Assert.Single(MessagesShown)
                 Assert.False(CBool(FieldValue(F, "ProjectModified")))
             End Sub)
    End Sub

    <Fact>
    Public Sub PriceFollowsCurrencyAndFactorOnlyWithThePriceFeature()
        OnUi(Sub()
                 ' Stored before the form is made, so that the new form starts with these exchange
                 ' rates.
                 MelneLin.My.Settings.ExchUSD = "0.5"
                 MelneLin.My.Settings.ExchEUR = "2"
                 ' Licence bit 1 gives the form the price feature.
                 Dim F As MelneLin.MainForm = MainForm(1)
                 Dim Bar As prjCurrencyBar.CurrencyBar = F.dspTxtCurrencyHX1
                 ' A click in the middle of the currency bar picks the home currency, shown as "$
                 ' CA" with rate 1.
                 CallMember(Bar, "CurrencyBar_MouseDown", Bar, Click(Bar.Width \ 2, 5))
                 F.dspTxtPriceHX1.Text = "0"
                 SelectProduct(F, 2)
                 Assert.True(F.dspTxtPriceHX1.Visible)
                 Dim Home As Single = F.ClsCalculs.PriceHX1
                 Assert.InRange(Home, 1, 999998)
                 ' Footer rows 11 to 14 hold the price with its unit, the factor, the currency
                 ' code and the exchange rate.
                 Assert.Equal({Home.ToString("0"), "$ CA", "0", "CA", "1"}, {F.Cls.TabFooterDetails(11).Value.Trim(), F.Cls.TabFooterDetails(11).Units.Trim(), F.Cls.TabFooterDetails(12).Value, F.Cls.TabFooterDetails(13).Value, F.Cls.TabFooterDetails(14).Value})

                 ' US dollars at 0.5 to the home dollar, less a 10 % factor.
                 CallMember(Bar, "CurrencyBar_MouseDown", Bar, Click(1, 5))
                 F.dspTxtPriceHX1.Text = "10"
                 ' The bar's choice and the factor are also stored in the settings.
                 Assert.Equal(0, MelneLin.My.Settings.CurrencyHX1)
                 Assert.Equal("10", MelneLin.My.Settings.PriceFactorHX1)
                 ' Home × 0.5 × (1 − 10 / 100) = Home × 0.45, so a home price of 1,000 becomes
                 ' 450; the ±0.02 margin allows for Single rounding.
                 Assert.InRange(F.ClsCalculs.PriceHX1, Home * 0.45 - 0.02, Home * 0.45 + 0.02)
                 Assert.Equal({"$ US", "10", "US", "0.5"}, {F.Cls.TabFooterDetails(11).Units.Trim(), F.Cls.TabFooterDetails(12).Value, F.Cls.TabFooterDetails(13).Value, F.Cls.TabFooterDetails(14).Value})

                 MelneLin.My.Settings.CurrencyHX1 = 1
                 MelneLin.My.Settings.PriceFactorHX1 = "0"
                 MelneLin.My.Settings.ExchUSD = "1"
                 ' This form has no feature bits, so the price stays hidden whatever the stored
                 ' currency and factor are.
                 F = MainForm()
                 SelectProduct(F, 2)
                 Assert.False(F.dspTxtPriceHX1.Visible)
                 Assert.Null(F.Cls.TabFooterDetails(11).Value)
                 Assert.Equal("", F.Cls.TabFooterHeader(11).Name)
             End Sub)
    End Sub

    <Fact>
    Public Sub EvaluationLicenceShowsTheResultAfterItsDelay()
        OnUi(Sub()
                 ' Licence bit 4 is the evaluation licence, which delays each result.
                 Dim F As MelneLin.MainForm = MainForm(4)
                 F.ProductTypeHX1.SelectedIndex = 2
                 Application.DoEvents()
                 Dim Notice As Bitmap = DrawnImage(F.Tab1Background)
                 ' What the sheet shows while the refresh waits.
                 Dim Loading As Bitmap = Nothing
                 Dim Waiting As Boolean
                 Dim ModelMeanwhile As String = Nothing
                 ' A Windows Forms timer ticks on this thread, so it can fire only while the
                 ' delayed refresh lets messages through; 2 s falls inside the 30 s wait.
                 Dim Look As New Windows.Forms.Timer With {.Interval = 2000}
                 AddHandler Look.Tick, Sub()
                                           ' Stopped first so that it samples the sheet only once.
                                           Look.Stop()
                                           Waiting = FieldValue(F, "RefreshClicked")
                                           ModelMeanwhile = F.ModelNumber
                                           Loading = DrawnImage(F.Tab1Background)
                                       End Sub
                 Look.Start()
                 Dim Clock As Stopwatch = Stopwatch.StartNew()
                 SelectProduct(F, 2)
                 Assert.True(Clock.Elapsed.TotalSeconds >= 30)
                 Assert.True(Waiting)
                 Assert.Equal("", ModelMeanwhile)
                 ' Three different drawings, the notice, the waiting sheet and the result, show
                 ' that the sheet changed twice.
                 Assert.False(Same(Notice, Loading))
                 Assert.NotEqual("", F.ModelNumber)
                 Assert.False(Same(Loading, DrawnImage(F.Tab1Background)))
             End Sub)
    End Sub

    <Fact>
    Public Sub PlateOptionsAndUnitsReachTheCalculation()
        OnUi(Sub()
                 ' IPE6-IP and SAM only with their licence bits.
                 Dim F As MelneLin.MainForm = MainForm(8192 Or 2)
                 ' 8192 Or 2 = 8194, which carries both option bits together.
                 Assert.Contains("IPE6-IP", F.MiniTabs1.cboPlateType.Items.Cast(Of String))
                 Assert.Contains("SAM", F.MiniTabs1.cboPlateType.Items.Cast(Of String))
                 F = MainForm()
                 Assert.DoesNotContain("IPE6-IP", F.MiniTabs1.cboPlateType.Items.Cast(Of String))
                 Assert.DoesNotContain("SAM", F.MiniTabs1.cboPlateType.Items.Cast(Of String))

                 ' A height in mm stays in mm once IPE6 rounds it to 32 in; each static pressure in its own unit.
                 F.ProductTypeHX1.SelectedIndex = 1
                 F.MiniTabs1.cboPlateType.SelectedItem = "IPE6-PM"
                 F.MiniTabs1.PLHeightUnit.SelectedIndex = 0
                 ' 812 mm is 812 / 25.4 ≈ 31.97 in, which IPE6 rounds to 32 in; the box must still
                 ' read 812 and not a converted value.
                 F.MiniTabs1.PLHeight.Text = "812"
                 F.MiniTabs1.genT1StaticPressUnits.SelectedIndex = 0
                 F.MiniTabs1.genT3StaticPressUnits.SelectedIndex = 1
                 F.MiniTabs1.whOAStaticPress.Text = "250"
                 F.MiniTabs1.whRAStaticPress.Text = "1"
                 SelectProduct(F, 1)
                 Assert.Equal("812", F.MiniTabs1.PLHeight.Text)
                 Assert.Equal(250, F.ClsCalculs.ClsPlateSUMMER.SP1)
                 ' SP1 keeps 250 as given, while the value 1 typed in the other unit must convert
                 ' to between 248 and 250 in SP1's unit.
                 Assert.InRange(F.ClsCalculs.ClsPlateSUMMER.SP3, 248, 250)
             End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptiedFieldStaysEmptyAndAsksForARefresh()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 SelectProduct(F, 2)
                 Dim Reported As Integer
                 ' Counts how many times ProductPropertiesChanged is raised, so the test can check
                 ' that emptying the field raises it exactly once.
                 AddHandler F.MiniTabs1.ProductPropertiesChanged, Sub(s) Reported += 1
                 F.MiniTabs1.genOAAirFlowS.Text = ""
                 ' The emptied box is not refilled with a default or a zero.
                 Assert.Equal("", F.MiniTabs1.genOAAirFlowS.Text)
                 Assert.Equal(1, Reported)
                 Assert.True(CBool(FieldValue(F, "SelectionChanged")))
             End Sub)
    End Sub

    <Fact>
    Public Sub APlateIsRefreshedOnlyOnceItsTypeIsChosen()
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 F.ProductTypeHX1.SelectedIndex = 1
                 Assert.False(F.btnRefreshHX1.Enabled)
                 F.MiniTabs1.cboPlateType.SelectedItem = "ICE2"
                 Assert.True(F.btnRefreshHX1.Enabled)
                 ' Switching to another product and back keeps the chosen plate type, so the
                 ' refresh button stays enabled.
                 F.ProductTypeHX1.SelectedIndex = 2
                 F.ProductTypeHX1.SelectedIndex = 1
                 Assert.True(F.btnRefreshHX1.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub QuoteHandsItsAddressToTheDesktop()
        ' With no desktop to claim it, xdg-open hands an address to $BROWSER: here a script that writes it down.
        Dim Opened As String = IO.Path.Combine(Scratch, "opened.txt")
        Dim Browser As String = IO.Path.Combine(Scratch, "browser.sh")
        ' The script appends its first argument and a newline to the file, so a finished address
        ' ends with a line feed.
        IO.File.WriteAllText(Browser, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & Opened & "'" & vbLf)
        Process.Start("chmod", "+x " & Browser).WaitForExit()
        ' Set in the test process, so the program and the xdg-open it starts inherit it.
        Environment.SetEnvironmentVariable("BROWSER", Browser)
        OnUi(Sub()
                 Dim F As MelneLin.MainForm = MainForm()
                 SelectProduct(F, 2)
                 CallMember(F, "btnQuoteHx1_Click", F.btnQuoteHx1, EventArgs.Empty)
                 Dim Deadline As Date = Now.AddSeconds(60)
                 ' Waits for the closing line feed so that a half-written address is not read;
                 ' after 60 s the loop gives up and the assertion below fails.
                 While Not (IO.File.Exists(Opened) AndAlso IO.File.ReadAllText(Opened).EndsWith(vbLf)) And Now < Deadline
                     Threading.Thread.Sleep(100)
                 End While
                 ' The subject is percent-escaped: "Quote request: " becomes
                 ' Quote%20request%3A%20, followed by the model number escaped the same way.
                 Assert.StartsWith("mailto:sales@examplecorp.example?subject=Quote%20request%3A%20" & Uri.EscapeDataString(F.ModelNumber), IO.File.ReadAllText(Opened))
             End Sub)
    End Sub
End Class
