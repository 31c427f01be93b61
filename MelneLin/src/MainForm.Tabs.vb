Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Splits a plate pack into sections of at most 96 in, the rule CalculPlate and ClsPrice use:
    ''' 150 in gives 2 sections of 75 in. Sizes are in inches, whatever unit the report shows.
    ''' </summary>
    Public Function PlateSections(ByVal HeightIN As Double, ByVal SideIN As Double, ByVal Imperial As Boolean, ByVal Horizontal As Boolean, ByVal SpacingLetter As String, ByVal ProductSerie As String) As PlateSect
        Dim Sect As PlateSect
        ' Rounding the section count up without counting an exact multiple of 96 as an extra
        ' section: 150 in gives Int(149.9999 / 96) + 1 = 2; exactly 96 in gives Int(0.999999) + 1
        ' = 1; and 192 in gives 2, not 3.
        Sect.NbrSection = Int((HeightIN - 0.0001) / 96) + 1
        ' Each section gets an equal share of the height, rounded to three decimals. For example,
        ' 200 in makes 3 sections of 66.667 in.
        Sect.Sectionlength = Math.Round(HeightIN / Sect.NbrSection, 3)
        Return Sect
    End Function

    ''' <summary>
    ''' The file version of a library beside the program, as Major.Minor with two minor digits.
    ''' </summary>
    Public Function RetrieveVersion(ByVal DllName As String) As String
        ' The library is looked up in the program's base directory, not in the current working
        ' directory. A missing file makes GetVersionInfo throw.
        Dim Info As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, DllName))
        ' The "00" format pads the minor part to two digits, so 3.5 is shown as "3.05" and 3.12 as
        ' "3.12".
        Return String.Format("{0}.{1:00}", Info.FileMajorPart, Info.FileMinorPart)
    End Function

    Private Sub btnRefreshHX1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRefreshHX1.MouseUp
        ' Only a left click counts, and only once a product is chosen; index 0 of the product list
        ' starts no calculation.
        If e.Button <> MouseButtons.Left Or ProductTypeHX1.SelectedIndex < 1 Then Exit Sub

        ' An evaluation licence shows its result only after EvalDelay seconds.
        If EvalDelay > 0 Then
            ' RefreshClicked makes Tab1Background_Paint draw the evaluation and please-wait
            ' message. Refresh paints it at once, before the wait starts.
            RefreshClicked = True
            Tab1Background.Refresh()
            Dim Ready As Date = Now.AddSeconds(EvalDelay)
            ' DoEvents keeps the form painting and answering during the wait. Sleep(50) keeps the
            ' loop from spinning the processor.
            While Now < Ready
                Application.DoEvents()
                System.Threading.Thread.Sleep(50)
            End While
            ' This is cleared before the calculation, so the next paint shows the results or the
            ' error instead of the waiting message.
            RefreshClicked = False
        End If

        ' Pipe and U-shaped share CalculPipes, and the flag tells them apart. Any other index runs
        ' no calculation.
        Select Case ProductTypeHX1.SelectedIndex
            Case clsInterClass.SelectedType.Plate
                ClsCalculs.CalculPlate()
            Case clsInterClass.SelectedType.Wheel
                ClsCalculs.CalculWheels()
            Case clsInterClass.SelectedType.Pipe
                ClsCalculs.CalculPipes(False)
            Case clsInterClass.SelectedType.U_Shaped
                ClsCalculs.CalculPipes(True)
        End Select
        ' Clearing this removes the refresh-needed notice that DrawIt shows after an input
        ' changes.
        SelectionChanged = False

        ' A selection, in one season at least, enables what works on it.
        Dim Selected As Boolean = Not (ErrorPresentS And ErrorPresentW)
        ButtonBar1.MeasureEnabled = Selected
        ButtonBar1.PrintEnabled = Selected
        btnQuoteHx1.Enabled = Selected
        btnProdInfoHX1.Enabled = Selected
        btnDimensions.Enabled = Selected
        btnDimensions.Image = IIf(Selected, My.Resources.DimensionActive1, My.Resources.DimensionDisabled)
        btnRefreshFrost.Enabled = Selected
        btnRefreshEcono.Enabled = Selected
        ' The price box, currency bar and options are shown only when pricing is on and a
        ' selection exists.
        dspTxtPriceHX1.Visible = Selected And WithPrice
        dspTxtCurrencyHX1.Visible = Selected And WithPrice
        OptionsHX1.Visible = Selected And WithPrice
        ' This runs after PrintEnabled is set, because RepriceSelection exits while PrintEnabled
        ' is False.
        RepriceSelection()

        Tab1Background.Invalidate()
    End Sub

    Private Sub TabHeader_TabChanged(ByVal TabNo As Integer) Handles TabHeader.TabChanged
        ' The shown tab number is kept, so other code can tell which sheet is in front.
        HeaderSelectedTab = TabNo
        Dim Milazo As Boolean = MiniTabs1.cboPlateType.SelectedItem = "Milazo"
        ' The selection and defrost sheets share one layout, laid out again for the tab shown.
        Select Case TabNo
            Case 1
                Tab1.BringToFront()
                ' PrintEnabled serves as the sign that a refresh gave a usable selection; without
                ' one, no season layout is done.
                If ButtonBar1.PrintEnabled Then ClsCalculs.ChangeSeason(ProductTypeHX1.SelectedIndex, Milazo)
            Case 4
                Tab4.BringToFront()
                ' The defrost layout also needs the defrost figures, which exist only when
                ' Winter_D_MetricVars is set.
                If ButtonBar1.PrintEnabled And ClsCalculs.Winter_D_MetricVars IsNot Nothing Then ClsCalculs.ChangeSeason_D(ProductTypeHX1.SelectedIndex, Milazo)
            Case 5
                Tab5.BringToFront()
                ' The Economy tab recalculates each time it is shown, so it reflects the latest
                ' selection. Tabs not listed here only keep their current content.
                RefreshEconomy()
            Case 7
                Tab7.BringToFront()
        End Select
    End Sub

    Private Sub Tab1Background_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Tab1Background.Paint
        ' Texts 10, 22 and 23 are taken from the language table. DrawRefresh uses the last two,
        ' and DrawIt uses all three.
        Dim Txt() As String = {clsL.ReadValue(Langue.ToUpper, 10), clsL.ReadValue(Langue.ToUpper, 22), clsL.ReadValue(Langue.ToUpper, 23)}
        ' AndAlso stops TabTitles from being indexed while it is still Nothing. A zero font size
        ' means the titles are not yet laid out.
        Dim Laid As Boolean = Cls.TabTitles IsNot Nothing AndAlso Cls.TabTitles(1).FontSize > 0
        ' VarSeason 1 is summer, and any other value is winter, matching MiniTabs1_SeasonChanged.
        ' The message is empty when the shown season has no error.
        Dim ErrorMsg As String = IIf(ClsCalculs.VarSeason = 1, IIf(ErrorPresentS, ErrorPresentMsgS, ""), IIf(ErrorPresentW, ErrorPresentMsgW, ""))

        ' The cases are checked in priority order: the evaluation wait, then an error, then the
        ' last results, then a prompt to refresh.
        If RefreshClicked Then
            Cls.DrawLoading(e.Graphics, clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.MsgEvaluation), clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.MsgPleaseWait))
        ElseIf ErrorMsg <> "" And Laid Then
            Cls.DrawError(e.Graphics, My.Resources._Error, ErrorMsg)
        ElseIf ErrorMsg <> "" Then
            ' Before the titles are laid out, an error is shown as plain text without the error
            ' picture.
            Cls.DrawLoading(e.Graphics, ErrorMsg, "")
        ElseIf Cls.TabFooterDetails IsNot Nothing And ProductTypeHX1.SelectedIndex > 0 Then
            ' The sheet of the last refresh, with the notice to refresh once an input changed.
            Dim Img As Bitmap = Choose(ProductTypeHX1.SelectedIndex, My.Resources.PlateExchanger, My.Resources.Wheel, My.Resources.Heatpipe, My.Resources.WrapAround)
            Cls.DrawIt(e.Graphics, Img, ClsCalculs.Defrost, Txt, SelectionChanged, ProductTypeHX1.SelectedIndex = clsInterClass.SelectedType.Wheel, MiniTabs1.PL_UL.Checked And ProductTypeHX1.SelectedIndex = clsInterClass.SelectedType.Plate, False)
        ElseIf ProductTypeHX1.SelectedIndex > 0 Then
            ' A product is chosen but there are no results yet, so only the refresh prompt is
            ' drawn.
            Cls.DrawRefresh(e.Graphics, Txt(1), Txt(2))
        End If
    End Sub

    ' The verification code that ClsPrice compares against before it applies its list markup.
    Private Const PriceCode As String = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135"

    ''' <summary>
    ''' Prices the summer selection with the ClsPrice function of its product, in inches and °F, in
    ''' the chosen currency (its rate against the home currency) less the price factor. Plates that
    ''' ClsPrice does not list stay at 999999, not priced.
    ''' </summary>
    Private Sub PriceSelection()
        Dim Price As New PrjClsPrice.ClsPrice
        ' Currency setting 0 is US dollars, 1 is the home currency at rate 1, and 2 is euros. The
        ' stored rate's "." is swapped for the local decimal separator before CDbl. For example,
        ' "1.35" becomes "1,35" where the separator is a comma.
        Price.ExchangeRate = Choose(My.Settings.CurrencyHX1 + 1, CDbl(My.Settings.ExchUSD.Replace(".", ClsCalculs.DecimalSeparator)), 1, CDbl(My.Settings.ExchEUR.Replace(".", ClsCalculs.DecimalSeparator)))
        ' Val reads only the leading number and always uses "." as the decimal point. For example,
        ' "15%" gives 15, and an empty box gives 0.
        Price.Escompte = Val(dspTxtPriceHX1.Text)
        ' The label uses the same 0-based currency index as the exchange rate above.
        ClsCalculs.PriceUnHX1 = Choose(My.Settings.CurrencyHX1 + 1, "$ US", "$ CA", "€ EU")
        ClsCalculs.PriceHX1 = 999999
        Select Case ProductTypeHX1.SelectedIndex
            Case clsInterClass.SelectedType.Plate
                If MiniTabs1.cboPlateType.SelectedItem = "Milazo" Then
                    With ClsCalculs.ClsMilazoSUMMER
                        ' The Milazo price also takes the bypass, side, middle and recirculation
                        ' options ticked in the mini tabs.
                        ClsCalculs.PriceHX1 = Price.subPrixMilazo(.height, .spacing, .sides, .Coating, .Horizontal, MiniTabs1.PLBypassE.Checked, MiniTabs1.PLBypassS.Checked, MiniTabs1.PLSideChk.Checked, MiniTabs1.PLMiddleChk.Checked, MiniTabs1.PLRecirculation.Checked, .Model, .Labseal, modMain.INTERCO, PriceCode)
                    End With
                ElseIf ClsCalculs.ClsPlateSUMMER.PlateType >= 8 Then
                    With ClsCalculs.ClsPlateSUMMER
                        ClsCalculs.PriceHX1 = Price.subPrixIPE6(.height, .spacing, .sides, .sidee, modMain.INTERCO, PriceCode)
                    End With
                End If
            Case clsInterClass.SelectedType.Wheel
                With ClsCalculs.ClsWhSUMMER
                    ' The wheel diameter is turned from mm into whole inches. For example, 1524 mm
                    ' gives 60 in, and Math.Round sends a value of exactly .5 to the even number.
                    ' Desiccant 1 is priced as polymer, and any other value as molecular sieve 3A.
                    ClsCalculs.PriceHX1 = Price.subPrixWheel(.IsSensible, Math.Round(ClsConvert.MMtoIN(.D)), IIf(.Desiccant = 1, PrjClsPrice.ClsPrice.DesiccantType.Polymer, PrjClsPrice.ClsPrice.DesiccantType.MolecularSieve3A), modMain.INTERCO, PriceCode)
                End With
            Case clsInterClass.SelectedType.Pipe, clsInterClass.SelectedType.U_Shaped
                With ClsCalculs.ClsPipeSUMMER
                    ' Lengths are converted from mm to inches, and the temperatures T1C and T3C
                    ' from °C to °F, before being passed on.
                    ClsCalculs.PriceHX1 = Price.subPrixThermo(ClsConvert.MMtoIN(.length), .TubeFace, .Row, ClsConvert.CtoF(.T1C), ClsConvert.CtoF(.T3C), .fpi, .CoatingSS, .CoatingES, .DP, .Vert, .CoatingStainless, .Ushaped, ClsConvert.MMtoIN(.DistCoil), modMain.INTERCO, PriceCode)
                End With
        End Select
    End Sub

    Private Sub ProductTypeHX1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductTypeHX1.SelectedIndexChanged
        ' Index 0 leaves the mini tabs showing their previous product.
        If ProductTypeHX1.SelectedIndex > 0 Then
            MiniTabs1.ProductType = ProductTypeHX1.SelectedIndex
            MiniTabs1.RefreshIt()
        End If
        ' A plate is refreshed once its plate type is chosen.
        btnRefreshHX1.Enabled = ProductTypeHX1.SelectedIndex > 0 And (ProductTypeHX1.SelectedIndex <> clsInterClass.SelectedType.Plate Or MiniTabs1.cboPlateType.SelectedIndex <> -1)
        InputChanged(sender)
    End Sub

    Private Sub MiniTabs1_PlateSelChanged(ByVal sender As Object, ByVal PlateType As String) Handles MiniTabs1.PlateSelChanged
        ' Picking a plate type is the second condition of the rule above, so only a chosen product
        ' is needed here.
        btnRefreshHX1.Enabled = ProductTypeHX1.SelectedIndex > 0
    End Sub

    Private Sub MiniTabs1_SeasonChanged(ByVal sender As Object, ByVal s As MiniTabs.MiniTabs.Season) Handles MiniTabs1.SeasonChanged
        ' These values are the ones Tab1Background_Paint uses to choose the summer or winter error
        ' message.
        ClsCalculs.VarSeason = IIf(s = MiniTabs.MiniTabs.Season.Summer, 1, 2)
        ClsCalculs.ChangeSeason(ProductTypeHX1.SelectedIndex, MiniTabs1.cboPlateType.SelectedItem = "Milazo")
        Tab1Background.Invalidate()
    End Sub

    ''' <summary>
    ''' A changed input or project box marks the project modified, enables Save and asks for a refresh.
    ''' </summary>
    Private Sub InputChanged(ByVal sender As Object) Handles MiniTabs1.ProductPropertiesChanged
        ' This is also called directly on a product change. SelectionChanged makes the sheet show
        ' that its results are stale until the next refresh.
        ProjectModified = True
        ButtonBar1.SaveEnabled = True
        SelectionChanged = True
        Tab1Background.Invalidate()
    End Sub

    Private Sub ProjectBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProject.TextChanged, txtUnit.TextChanged, txtClient.TextChanged, txtQuote.TextChanged
        ' Project texts do not affect the calculation, so unlike InputChanged they leave
        ' SelectionChanged alone.
        ProjectModified = True
        ButtonBar1.SaveEnabled = True
        ' The Defrost tab shows the same project texts.
        Label1.Text = txtProject.Text
        Label2.Text = txtUnit.Text
        Label3.Text = txtClient.Text
        Label4.Text = txtQuote.Text
    End Sub

    Private Sub dspTxtCurrencyHX1_CurrencyChanged(ByVal Curr As prjCurrencyBar.CurrencyBar.CurencyType) Handles dspTxtCurrencyHX1.CurrencyChanged
        ' The setting is saved before repricing, because PriceSelection reads the currency from
        ' My.Settings rather than from this event.
        My.Settings.CurrencyHX1 = Curr
        My.Settings.Save()
        RepriceSelection()
    End Sub

    Private Sub dspTxtPriceHX1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dspTxtPriceHX1.TextChanged
        ' Only the saved factor is kept here; PriceSelection reads the box text itself.
        My.Settings.PriceFactorHX1 = dspTxtPriceHX1.Text
        My.Settings.Save()
        RepriceSelection()
    End Sub

    ' A new currency, price factor or exchange rate prices the shown selection again.
    Friend Sub RepriceSelection()
        ' Without pricing on and a selection from a refresh, there is nothing shown to reprice.
        If Not (WithPrice And ButtonBar1.PrintEnabled) Then Exit Sub
        PriceSelection()
        ' The season layout is done again after pricing, with the updated PriceHX1 and PriceUnHX1.
        ClsCalculs.ChangeSeason(ProductTypeHX1.SelectedIndex, MiniTabs1.cboPlateType.SelectedItem = "Milazo")
        Tab1Background.Invalidate()
    End Sub

    Private Sub MainForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Cls.DrawFormHeader(e.Graphics, Me.Text)
        ' The footer shows the program's own assembly version in its full four-part form, prefixed
        ' with V.
        Cls.DrawFormFooter(e.Graphics, String.Format("V{0}", My.Application.Info.Version))
    End Sub

    Private Sub PictureButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnQuoteHx1.Paint, btnProdInfoHX1.Paint, btnWebSiteHX1.Paint
        ' Caption 7 is product information, 8 is quote, and any other sender, here the website
        ' button, gets caption 9.
        Dim Caption As Integer = IIf(sender Is btnProdInfoHX1, 7, IIf(sender Is btnQuoteHx1, 8, 9))
        ' An enabled button gets alpha 200 and a disabled one alpha 90, in the same colour.
        Cls.DrawBtnLabelInactive(e.Graphics, clsL.ReadValue(Langue.ToUpper, Caption), IIf(sender.Enabled, Color.FromArgb(200, 6, 35, 31), Color.FromArgb(90, 6, 35, 31)))
    End Sub

    ' Quote and product information are asked of the sales address the program holds, naming the
    ' selection; the website is that address's domain.
    Private Sub btnQuoteHx1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuoteHx1.Click
        ' EscapeDataString turns spaces, parentheses and colons in the subject into %-codes, so
        ' the mailto link stays one valid address.
        OpenOnDesktop("mailto:sales@examplecorp.example?subject=" & Uri.EscapeDataString("Quote request: " & ModelNumber & " (" & txtProject.Text & ")"))
    End Sub

    Private Sub btnProdInfoHX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProdInfoHX1.Click
        OpenOnDesktop("mailto:sales@examplecorp.example?subject=" & Uri.EscapeDataString("Specification sheet: " & ModelNumber))
    End Sub

    Private Sub btnWebSiteHX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWebSiteHX1.Click
        OpenOnDesktop("http://www.examplecorp.example")
    End Sub

    ''' <summary>
    ''' Saves the project to the file it came from, or to a name asked for as the other save prompts do.
    ''' </summary>
    Private Sub ButtonBar1_SaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBar1.SaveClick
        ' An empty LastFileName means the project was never saved or opened from a file, so a name
        ' is asked for.
        If LastFileName = "" Then
            SaveFileDialog1.Filter = "Winnergy 2009 project files (*.wpf)|*.wpf|All files (*.*)|*.*"
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.InitialDirectory = My.Settings.LastPathUsed
            ' The suggested name is the project text with .wpf, or Project.wpf when the project
            ' box is empty.
            SaveFileDialog1.FileName = System.IO.Path.Combine(My.Settings.LastPathUsed, IIf(txtProject.Text = "", "Project", txtProject.Text) & ".wpf")
            ' Cancelling saves nothing and leaves the project marked modified.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            LastFileName = SaveFileDialog1.FileName
            ' The folder is remembered, so the next save dialog opens there.
            My.Settings.LastPathUsed = System.IO.Path.GetDirectoryName(LastFileName)
            My.Settings.Save()
        End If
        Dim ClsX As New ClsXML
        ClsX.SaveFile(LastFileName)
        ' These are cleared only after SaveFile returns, so Save stays enabled if writing throws.
        ProjectModified = False
        ButtonBar1.SaveEnabled = False
    End Sub

    Private Sub btnRefreshFrost_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRefreshFrost.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' The defrost figures are recalculated on demand, and Tab4Background_Paint draws them on
        ' the next paint.
        ClsCalculs.CalculDefrost()
        Tab4Background.Invalidate()
    End Sub

    Private Sub Tab4Background_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Tab4Background.Paint
        ' Nothing is drawn until defrost figures, a footer layout and a selection all exist.
        If ClsCalculs.Winter_D_MetricVars Is Nothing Or Cls.TabFooterDetails Is Nothing Or Not ButtonBar1.PrintEnabled Then Exit Sub
        Dim Img As Bitmap = Choose(ProductTypeHX1.SelectedIndex, My.Resources.PlateExchanger, My.Resources.Wheel, My.Resources.Heatpipe, My.Resources.WrapAround)
        Dim Txt() As String = {clsL.ReadValue(Langue.ToUpper, 10), clsL.ReadValue(Langue.ToUpper, 22), clsL.ReadValue(Langue.ToUpper, 23)}
        ' All flags are False here, so the defrost sheet never shows the refresh notice or the
        ' wheel and plate extras.
        Cls.DrawIt(e.Graphics, Img, False, Txt, False, False, False, False)
    End Sub

    ''' <summary>
    ''' This one drawer serves every paint of the Economy tab.
    ''' </summary>
    Friend ClsDrawEco As New ClsDrawEcono

    ''' <summary>
    ''' Gives the economy calculation the Economy tab's inputs and the summer and winter airflows,
    ''' return air and effectiveness of the selection, runs it and redraws the savings.
    ''' </summary>
    Friend Sub RefreshEconomy()
        If Not ButtonBar1.PrintEnabled Then Exit Sub
        ' Object is used so the late-bound reads below work for the plate, Milazo, wheel and pipe
        ' result classes alike, since they share these member names.
        Dim S, W As Object
        Select Case ProductTypeHX1.SelectedIndex
            Case clsInterClass.SelectedType.Plate
                If MiniTabs1.cboPlateType.SelectedItem = "Milazo" Then
                    S = ClsCalculs.ClsMilazoSUMMER
                    W = ClsCalculs.ClsMilazoWINTER
                Else
                    S = ClsCalculs.ClsPlateSUMMER
                    W = ClsCalculs.ClsPlateWINTER
                End If
            Case clsInterClass.SelectedType.Wheel
                S = ClsCalculs.ClsWhSUMMER
                W = ClsCalculs.ClsWhWINTER
            ' Both pipe and U-shaped selections use the pipe results.
            Case Else
                S = ClsCalculs.ClsPipeSUMMER
                W = ClsCalculs.ClsPipeWINTER
        End Select
        With clsEcono
            .Location = MiniTabsPlain1.cboLocation.Text
            .Schedule = MiniTabsPlain1.cboOperatingHour.Text
            ' Val turns an empty or non-numeric box into 0, so the calculation always gets a
            ' number.
            .ECCoolingValue = Val(MiniTabsPlain1.ECCoolingValue.Text)
            .ECCoolingUnit = MiniTabsPlain1.ECCoolingUnit.SelectedIndex
            .ECHeatingValue = Val(MiniTabsPlain1.ECHeatingValue.Text)
            .ECHeatingUnit = MiniTabsPlain1.ECHeatingUnit.SelectedIndex
            .EECoolingValue = Val(MiniTabsPlain1.EECoolingValue.Text)
            .EECoolingUnit = MiniTabsPlain1.EECoolingUnit.SelectedIndex
            .EEHeatingValue = Val(MiniTabsPlain1.EEHeatingValue.Text)
            .EEHeatingUnit = MiniTabsPlain1.EEHeatingUnit.SelectedIndex
            .cfmSS = S.cfms
            .cfmES = S.cfme
            .cfmSW = W.cfms
            .cfmEW = W.cfme
            .DBES = S.T3C
            .DBEW = W.T3C
            .HumES = S.RH3
            .HumEW = W.RH3
            .SEffecS = S.SEffec
            .LEffecS = S.LEffec
            .SEffecW = W.SEffec
            .LEffecW = W.LEffec
            ' Calculs runs only after every input is set, and the redraw below then shows its
            ' results.
            .Calculs()
        End With
        Tab5Background.Invalidate()
    End Sub

    Private Sub btnRefreshEcono_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRefreshEcono.MouseUp
        ' The Economy results are recalculated on the button, on a click in the economy inputs,
        ' and when the tab is shown.
        RefreshEconomy()
    End Sub

    Private Sub MiniTabsPlain1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MiniTabsPlain1.Click
        RefreshEconomy()
    End Sub

    Private Sub Tab5Background_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Tab5Background.Paint
        ' This requires a selection and laid-out titles, the same conditions the other sheets use.
        If ButtonBar1.PrintEnabled And Cls.TabTitles IsNot Nothing Then ClsDrawEco.DrawEcono(e, ProductTypeHX1.Text, Cls, clsEcono)
    End Sub

    ''' <summary>
    ''' Opens the dimensions of the selection with the figures of its report, in the units it shows.
    ''' </summary>
    Private Sub btnDimensions_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDimensions.MouseUp
        ' The Enabled check keeps a click on the inactive image from opening the dialog.
        If e.Button <> MouseButtons.Left Or Not btnDimensions.Enabled Then Exit Sub
        Dim Product As Integer = ProductTypeHX1.SelectedIndex
        ' Results(0) is the model text and Results(1) holds True or False as text for imperial
        ' units. The other positions hold the figures picked below.
        Dim Results() As String = FillReportParams(Product)
        ' The report parameters that hold each product's dimensions, by position, with their names.
        Dim Slots() As Integer = Choose(Product, New Integer() {2, 3, 7, 8, 13}, New Integer() {4, 5, 6}, New Integer() {4, 5, 6, 7, 8}, New Integer() {4, 5, 6, 7, 8})
        Dim Names() As String = Choose(Product, New String() {"Height", "Diagonal", "Supply side", "Exhaust side", "Section"}, New String() {"Shaft", "Box width", "Box depth"}, New String() {"Box width", "Hole distance", "Supply finned length", "Exhaust finned length", "Depth"}, New String() {"Box width", "Overall length", "Finned length", "Finned height", "Depth"})
        ' Every figure takes the report's unit, in or mm, since they all come from the same
        ' report.
        Dim Units As String = IIf(Results(1) = True.ToString, "in", "mm")
        Dim Details As frmDimensions.DimDetails
        Details.Type = ProductTypeHX1.Text & " " & Results(0)
        ReDim Details.Dimensions(Slots.Length - 1)
        ReDim Details.Units(Slots.Length - 1)
        For i As Integer = 0 To Slots.Length - 1
            ' Each name is left-aligned in 22 columns and each value right-aligned in 10, so the
            ' lines form columns in a fixed-width font. For example, "Height:" is padded to 22
            ' characters.
            Details.Dimensions(i) = String.Format("{0,-22}{1,10} {2}", Names(i) & ":", Results(Slots(i)), Units)
            Details.Units(i) = Units
        Next
        If Product = clsInterClass.SelectedType.Plate Then
            ' Preserve keeps the lines already built. The extra Sections line has no unit, so
            ' Units stays one entry shorter than Dimensions.
            ReDim Preserve Details.Dimensions(Slots.Length)
            Details.Dimensions(Slots.Length) = String.Format("{0,-22}{1,10}", "Sections:", Results(14))
        End If
        frmDimensions.Dimensions = Details
        frmDimensions.ShowDialog(Me)
    End Sub

    Private Sub OptionsHX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionsHX1.Click
        frmOptions.ShowDialog(Me)
        ' Repricing after the dialog lets any option changes, such as exchange rates, reach the
        ' shown price.
        RepriceSelection()
    End Sub

End Class
