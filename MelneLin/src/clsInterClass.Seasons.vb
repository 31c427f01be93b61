' Switches the displayed layout and footer data between summer, winter and winter-defrost results,
' and supplies the moist-air functions used for wet-bulb, grain and enthalpy figures. ChangeSeason
' and ChangeSeason_D first pass one of the variable arrays, chosen by season and unit, to
' FillLayout. They then pick an outdoor and an indoor result object by product type and plate
' selection, and hand both to the title and footer fill routines. DrawModelNo writes the model
' caption into slot 6 of the frm.Cls title table. Wetbulb bisects on wet-bulb temperature, calling
' Ps for saturation pressure and f for a multiplier applied to it, and compares the resulting
' humidity ratio with the target.
Partial Public Class clsInterClass

    ''' <summary>
    ''' There is one layout array per season and unit pair, plus a defrost pair. ChangeSeason picks
    ''' among the four summer and winter arrays of this instance, while ChangeSeason_D reads the
    ''' Winter_D pair through frm.ClsCalculs.
    ''' </summary>
    Public SummerMetricVars As Object()
    Public WinterMetricVars As Object()
    Public Winter_D_MetricVars As Object()
    Public SummerImperialVars As Object()
    Public WinterImperialVars As Object()
    Public Winter_D_ImperialVars As Object()
    ''' <summary>
    ''' CStr(0.5) gives "0.5" or "0,5" under the current culture, so the second character is the
    ''' separator. Mid is 1-based, so position 2 skips the leading zero.
    ''' </summary>
    Function DecimalSeparator() As String
        DecimalSeparator = Mid(CStr(1 / 2), 2, 1)
    End Function
    ''' <summary>
    ''' Pipe and U_Shaped map to the same pipe result objects in both season methods.
    ''' </summary>
    Public Enum SelectedType
        Plate = 1
        Wheel = 2
        Pipe = 3
        U_Shaped = 4
    End Enum

    Public Enum UnitType
        Metric = 1
        Imperial = 2
    End Enum

    ''' <summary>
    ''' Shows winter-defrost data only. The unit chooses between the two Winter_D arrays, and the
    ''' same defrost object is passed as both outdoor and indoor. It works through frm.ClsCalculs
    ''' and MainForm.ClsCalculs rather than this instance's own members.
    ''' </summary>
    Public Sub ChangeSeason_D(ByVal ProdType As SelectedType, Optional ByVal Milazo As Boolean = False)
        Dim ClsOut, ClsIn As Object
        ClsOut = Nothing
        ClsIn = Nothing

        Try

            frm.ClsCalculs.FillLayout(IIf(VarUnit = UnitType.Metric,
                                    frm.ClsCalculs.Winter_D_MetricVars,
                                    frm.ClsCalculs.Winter_D_ImperialVars),
                                    UnitType.Metric)

            ' A ProdType value outside the enum leaves both objects Nothing, and they reach the
            ' footer routines that way.
            Select Case ProdType
                Case SelectedType.Plate

                    ' A missing selection compares as an empty string, so anything other than
                    ' exactly "Milazo" uses the plate objects.
                    If frm.MiniTabs1.cboPlateType.SelectedItem = "Milazo" Then
                        ClsOut = frm.ClsCalculs.ClsMilazoWINTER_Defrost

                        ClsIn = frm.ClsCalculs.ClsMilazoWINTER_Defrost

                    Else
                        ClsOut = frm.ClsCalculs.ClsPlateWINTER_Defrost

                        ClsIn = frm.ClsCalculs.ClsPlateWINTER_Defrost

                    End If

                Case SelectedType.Wheel
                    ClsOut = frm.ClsCalculs.ClsWhWINTER_Defrost

                    ClsIn = frm.ClsCalculs.ClsWhWINTER_Defrost

                Case SelectedType.Pipe, SelectedType.U_Shaped

                    ClsOut = frm.ClsCalculs.ClsPipeWINTER_Defrost

                    ClsIn = frm.ClsCalculs.ClsPipeWINTER_Defrost

            End Select

            MainForm.ClsCalculs.FillTitleDetails()
            MainForm.ClsCalculs.FillFooterHeader(ClsOut, ClsIn)
            MainForm.ClsCalculs.FillFooterDetails(ClsOut, ClsIn)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' VarSeason = 1 selects summer and any other value selects winter. For each product, ClsOut is
    ''' the summer result and ClsIn the winter result, whichever season is shown.
    ''' </summary>
    Public Sub ChangeSeason(ByVal ProdType As SelectedType, Optional ByVal Milazo As Boolean = False)
        Dim ClsOut, ClsIn As Object
        ClsOut = Nothing
        ClsIn = Nothing

        Try

            ' The nested IIf picks one of four arrays. For example, season 1 with metric gives
            ' SummerMetricVars, and season 2 with imperial gives WinterImperialVars.
            FillLayout(IIf(VarSeason = 1,
                                    IIf(VarUnit = UnitType.Metric,
                                    SummerMetricVars, SummerImperialVars),
                         IIf(VarUnit = UnitType.Metric,
                                    WinterMetricVars, WinterImperialVars)), UnitType.Metric)

            Select Case ProdType
                Case SelectedType.Plate

                    If frm.MiniTabs1.cboPlateType.SelectedItem = "Milazo" Then
                        ClsOut = ClsMilazoSUMMER

                        ClsIn = ClsMilazoWINTER

                        ' IIf evaluates both arguments, so both Milazo objects must be set even
                        ' though only one model is drawn. Otherwise reading .Model throws and the
                        ' message box appears.
                        Dim myModel As String = IIf(VarSeason = 1, ClsMilazoSUMMER.Model, ClsMilazoWINTER.Model)

                        DrawModelNo(myModel)

                    Else
                        ClsOut = ClsPlateSUMMER

                        ClsIn = ClsPlateWINTER

                    End If

                Case SelectedType.Wheel
                    ClsOut = ClsWhSUMMER

                    ClsIn = ClsWhWINTER

                Case SelectedType.Pipe, SelectedType.U_Shaped

                    ClsOut = ClsPipeSUMMER

                    ClsIn = ClsPipeWINTER

            End Select

            ' Defrost follows the season shown: summer reads FlagFrost from ClsOut and winter
            ' reads it from ClsIn. A Nothing object leaves Defrost at its previous value.
            If VarSeason = 1 Then
                If ClsOut IsNot Nothing Then
                    Defrost = ClsOut.FlagFrost
                End If
            Else
                If ClsIn IsNot Nothing Then
                    Defrost = ClsIn.FlagFrost
                End If
            End If

            ' DefrostWinter always comes from the winter object, whatever season is shown.
            If ClsIn IsNot Nothing Then
                DefrostWinter = ClsIn.FlagFrost
            End If

            FillTitleDetails()
            FillFooterHeader(ClsOut, ClsIn)

            ' FillFooterDetails receives both objects, so an unmatched ProdType refreshes only the
            ' title and the footer header.
            If ClsOut IsNot Nothing And ClsIn IsNot Nothing Then
                FillFooterDetails(ClsOut, ClsIn)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the caption as a looked-up label plus the model text. It is placed at a fixed
    ''' position in firebrick bold 16-point text, and redrawn only once slot 1 has a nonzero font
    ''' size.
    ''' </summary>
    Public Sub DrawModelNo(ByVal Model As String)

        Try
            frm.ModelNumber = Model
            With frm.Cls
                ' The first refresh names the model before FillLayout has laid out the titles.
                If .TabTitles Is Nothing Then ReDim .TabTitles(8)

                .TabTitles(6).Name = (frm.clsL.ReadValue(frm.Langue.ToUpper, 18)) + " " + Model
                .TabTitles(6).X = 270
                .TabTitles(6).Y = 85
                .TabTitles(6).Color = Color.Firebrick
                .TabTitles(6).FontSize = 16
                .TabTitles(6).FontStyle = FontStyle.Bold
                ' On a freshly ReDimmed table, slot 1's FontSize is still 0, so only the stored
                ' caption changes and nothing is drawn.
                If .TabTitles(1).FontSize > 0 Then .DrawModel()

            End With
        Catch ex As Exception
            MsgBox(ex.Message, , "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Invalidate asks MainForm to repaint itself.
    ''' </summary>
    Public Sub ClearByError()
        MainForm.Invalidate()
    End Sub

    ''' <summary>
    ''' Below 273.15 K the result is a fifth-degree polynomial in TK. At or above that temperature
    ''' it solves a quadratic in a shifted temperature Teta.
    ''' </summary>
    Function Ps(ByVal TK As Double) As Double ' Return the saturated vapor presusre in pa
        If TK < 273.15 Then
            Ps = -1922159.5948 + 40288.865238 * TK - 338.50127537 * TK ^ 2 + 1.425383278154 * TK ^ 3 - 0.0030089728993999997 * TK ^ 4 + 2.5482607834999997E-06 * TK ^ 5
        Else
            ' TK / 1 equals TK, so Teta is TK minus a small correction term.
            Dim Teta As Double = TK / 1 - 0.23855557567849 / (TK / 1 - 650.17534844798)
            Dim A As Double = Teta ^ 2 + 1167.0521452767 * Teta - 724213.16703206
            Dim B As Double = -17.073846940092 * Teta ^ 2 + 12020.82470247 * Teta - 3.2325550322333E+06
            Dim C As Double = 14.91510861353 * Teta ^ 2 - 4823.2657361591 * Teta + 405113.40542057
            ' The expression 2C/(-B+sqrt(B²-4AC)) is a root of A·x²+B·x+C=0 in a form that avoids
            ' cancellation. Its fourth power times 10^6 is returned.
            Ps = 10 ^ 6 * (2 * C / (-B + ((B ^ 2 - 4 * A * C) ^ 0.5))) ^ 4
        End If
    End Function

    ''' <summary>
    ''' Returns the exponential of a sum of correction terms evaluated at a mole fraction psi, which
    ''' is found by Newton iteration. Wetbulb multiplies the saturation pressure by this value. TC
    ''' and TK describe the same temperature (Wetbulb passes TC and TC + 273.15), P is the total
    ''' pressure and Ps the saturation pressure.
    ''' </summary>
    Function f(ByVal TC As Double, ByVal P As Double, ByVal TK As Double, ByVal Ps As Double) As Double
        Dim A1, V1, B1, C1, D1, Xm, Z1 As Double
        Dim Alpha(33, 2) As Double
        Dim a(15) As Double
        Dim b(15) As Double

        ' At TC of 180 or more, A1 is 0, so a(1) reduces to (P - Ps)·Xm/(8314.4·TK).
        If TC >= 180 Then
            A1 = 0
        Else
            A1 = 0.001 * ((0.0007120189263000001 + 5.200072758E-06 * TC) / (1 + 0.01093290154 * TC - 0.00003305044473 * TC ^ 2)) ^ 2
        End If

        V1 = 1000 / (TC + 273.15)
        B1 = Math.Exp(-19.786773 + 23.393048 * V1 - 9.8984983 * V1 ^ 2 + 2.2363172 * V1 ^ 3 - 0.29618434 * V1 ^ 4 + 0.017084932 * V1 ^ 5)
        C1 = -288743.088 + 111167.594 * V1 + 491323.518 / V1 - 27988.2964 * V1 ^ 2 - 529382.752 / V1 ^ 2 + 4444.4453 * V1 ^ 3 + 328398.259 / V1 ^ 3 - 404.94098 * V1 ^ 4 - 89505.6879 / V1 ^ 4 + 16.1931127 * V1 ^ 5
        ' D1 feeds Z1, which scales the term a(2) = ln(1 - Z1·psi·P) and its derivative b(2).
        D1 = 0.22 / B1 + 0.78 / C1

        Z1 = 0.0001 * D1 / 101325

        Alpha(0, 0) = 0
        Alpha(0, 1) = -2
        Alpha(0, 2) = 0.14632971213167
        Alpha(1, 0) = 0
        Alpha(1, 1) = -1
        Alpha(1, 2) = -0.84548187169114
        Alpha(2, 0) = 0
        Alpha(2, 1) = 0
        Alpha(2, 2) = -3.7563603672040005
        Alpha(3, 0) = 0
        Alpha(3, 1) = 1
        Alpha(3, 2) = 3.3855169168385
        Alpha(4, 0) = 0
        Alpha(4, 1) = 2
        Alpha(4, 2) = -0.95791963387872
        Alpha(5, 0) = 0
        Alpha(5, 1) = 3
        Alpha(5, 2) = 0.15772038513228
        Alpha(6, 0) = 0
        Alpha(6, 1) = 4
        Alpha(6, 2) = -0.016616417199501
        Alpha(7, 0) = 0
        Alpha(7, 1) = 5
        Alpha(7, 2) = 0.00081214629983568
        Alpha(8, 0) = 1
        Alpha(8, 1) = -9
        Alpha(8, 2) = 0.00028319080123804
        Alpha(9, 0) = 1
        Alpha(9, 1) = -7
        Alpha(9, 2) = -0.00060706301565874
        Alpha(10, 0) = 1
        Alpha(10, 1) = -1
        Alpha(10, 2) = -0.018990068218419004
        Alpha(11, 0) = 1
        Alpha(11, 1) = 0
        Alpha(11, 2) = -0.032529748770505004
        Alpha(12, 0) = 1
        Alpha(12, 1) = 1
        Alpha(12, 2) = -0.021841717175414
        Alpha(13, 0) = 1
        Alpha(13, 1) = 3
        Alpha(13, 2) = -5.283835796993001E-05
        Alpha(14, 0) = 2
        Alpha(14, 1) = -3
        Alpha(14, 2) = -0.00047184321073267
        Alpha(15, 0) = 2
        Alpha(15, 1) = 0
        Alpha(15, 2) = -0.00030001780793026
        Alpha(16, 0) = 2
        Alpha(16, 1) = 1
        Alpha(16, 2) = 4.7661393906987E-05
        Alpha(17, 0) = 2
        Alpha(17, 1) = 3
        Alpha(17, 2) = -4.4141845330846005E-06
        Alpha(18, 0) = 2
        Alpha(18, 1) = 17
        Alpha(18, 2) = -7.2694996297594E-16
        Alpha(19, 0) = 3
        Alpha(19, 1) = -4
        Alpha(19, 2) = -3.1679644845054E-05
        Alpha(20, 0) = 3
        Alpha(20, 1) = 0
        Alpha(20, 2) = -2.8270797985312004E-06
        Alpha(21, 0) = 3
        Alpha(21, 1) = 6
        Alpha(21, 2) = -8.5205128120103E-10
        Alpha(22, 0) = 4
        Alpha(22, 1) = -5
        Alpha(22, 2) = -2.2425281908000003E-06
        Alpha(23, 0) = 4
        Alpha(23, 1) = -2
        Alpha(23, 2) = -6.517122289560099E-07
        Alpha(24, 0) = 4
        Alpha(24, 1) = 10
        Alpha(24, 2) = -1.4341729937924E-13
        Alpha(25, 0) = 5
        Alpha(25, 1) = -8
        Alpha(25, 2) = -4.0516996860117E-07
        Alpha(26, 0) = 8
        Alpha(26, 1) = -11
        Alpha(26, 2) = -1.2734301741641E-09
        Alpha(27, 0) = 8
        Alpha(27, 1) = -6
        Alpha(27, 2) = -1.7424871230634003E-10
        Alpha(28, 0) = 21
        Alpha(28, 1) = -29
        Alpha(28, 2) = -6.876213129553101E-19
        Alpha(29, 0) = 23
        Alpha(29, 1) = -31
        Alpha(29, 2) = 1.4478307828521E-20
        Alpha(30, 0) = 29
        Alpha(30, 1) = -38
        Alpha(30, 2) = 2.6335781662795E-23
        Alpha(31, 0) = 30
        Alpha(31, 1) = -39
        Alpha(31, 2) = -1.1947622640071E-23
        Alpha(32, 0) = 31
        Alpha(32, 1) = -40
        Alpha(32, 2) = 1.8228094581404E-24
        Alpha(33, 0) = 32
        Alpha(33, 1) = -41
        Alpha(33, 2) = -9.3537087292458E-26

        Dim j As Integer

        ' Xm starts at the Double default of 0 and sums all 34 table rows. Column 0 is one
        ' exponent and also a factor, column 1 is a second exponent and column 2 is the
        ' coefficient. Because of that factor, the eight rows whose column 0 is 0 add nothing.
        For j = 0 To 33
            Xm = -(461.526 * TK / 16530000) * Alpha(j, 2) * Alpha(j, 0) * (7.1 - P / 16530000) ^ (Alpha(j, 0) - 1) * ((1386 / TK) - 1.222) ^ Alpha(j, 1) + Xm
        Next
        Xm = Xm * 18.01528
        '"*************************************************"
        '"           Calculating dimensionless cp          *"
        '"*************************************************"
        '"non_ideal_cp/R=B_T, C_T, KB_T, KC_T*"
        '"*************************************************"
        Dim psi, B_T As Double
        B_T = 31.831763 - 719.51195 / TK - 6538137 / TK ^ 2 + 1592982800 / TK ^ 3 - 255888420000 / TK ^ 4 + 22300382000000 / TK ^ 5 - 8.279346500000001E+14 / TK ^ 6
        Dim Caaa_T As Double
        Caaa_T = 1297.5378 + 46021.328 / TK + 40813154 / TK ^ 2 - 3202391000 / TK ^ 3 + 229647850000 / TK ^ 4 - 5368346700000 / TK ^ 5 - 211839150000000 / TK ^ 6
        Dim KB_T As Double
        KB_T = -4965.8164 + 18191886 / TK - 29201399505.8 / TK ^ 2 + 27032989000000 / TK ^ 3 - 16045262000000000 / TK ^ 4 + 6.3750397E+18 / TK ^ 5 - 1.7206027E+21 / TK ^ 6 + 3.1222306000000004E+23 / TK ^ 7 - 3.6643847E+25 / TK ^ 8 + 2.5256562E+27 / TK ^ 9 - 7.929348E+28 / TK ^ 10
        Dim KC_T As Double
        KC_T = -(10 ^ 6 * Math.Exp(-6.566276606 + 0.3894679516 * TK - 0.0034281020537 * TK ^ 2 + 1.333924918E-05 * TK ^ 3 - 2.726404078E-08 * TK ^ 4 + 2.839369136E-11 * TK ^ 5 - 1.18911433E-14 * TK ^ 6))
        Dim C_T As Double
        C_T = 32.366097 - 14113.8 / TK - 1244535 / TK ^ 2 - 2348789000 / TK ^ 4
        Dim delta_T As Double
        delta_T = 482.737 + 105678 / TK - 65639400 / TK ^ 2 + 29444200000 / TK ^ 3 - 3193170000000 / TK ^ 4
        Dim lnPs_T As Double
        lnPs_T = -1000000 * Math.Exp(-10.72887 + 3478.04 / TK - 383383 / TK ^ 2 + 33406000 / TK ^ 3)
        ' Newton iteration starts psi just below 1.
        psi = 0.99999999

        Dim i As Integer
        Dim Func, Dfunc As Double

        ' Runs at most 101 Newton steps. Func sums a(0..15) and Dfunc sums their psi-derivatives
        ' b(0..15), and psi moves by -Func/Dfunc. The loop ends once that ratio is below 1e-9.
        For i = 0 To 100
            a(0) = -Math.Log((P - psi * P) / Ps)
            a(1) = ((1 + A1 * Ps) * (P - Ps) - A1 * (P ^ 2 - Ps ^ 2) / 2) / (8314.4 * TK) * Xm
            a(2) = Math.Log(1 - Z1 * psi * P)
            a(3) = (psi ^ 2) * P / (8314.4 * TK) * B_T / 1000
            a(4) = -(2 * (psi ^ 2) * P / (8314.4 * TK)) * C_T / 1000
            a(5) = -((P - Ps - psi ^ 2 * P) / (8314.4 * TK)) * KB_T / 1000
            a(6) = (psi ^ 3) * (P ^ 2) / (8314.4 * TK) ^ 2 * Caaa_T / 1000000
            a(7) = 3 * (psi ^ 2) * (1 - 2 * psi) * (P ^ 2) / (2 * (8314.4 * TK) ^ 2) * delta_T / 1000000
            a(8) = -(3 * (psi ^ 2) * (1 - psi) * (P ^ 2) / (8314.4 * TK) ^ 2) * lnPs_T / 1000000
            a(9) = -(((1 + 2 * psi) * (1 - psi) ^ 2 * P ^ 2 - Ps ^ 2) / (2 * (8314.4 * TK) ^ 2)) * KC_T / 1000000
            a(10) = -((psi ^ 2) * (1 - 3 * psi) * (1 - psi) * (P ^ 2) / (8314.4 * TK) ^ 2) * B_T * KB_T / 1000000
            a(11) = -(2 * (psi ^ 3) * (2 - 3 * psi) * (P ^ 2) / (8314.4 * TK) ^ 2) * B_T * C_T / 1000000
            a(12) = (6 * (psi ^ 2) * (1 - psi) ^ 2 * (P ^ 2) / (8314.4 * TK) ^ 2) * KB_T * C_T / 1000000
            a(13) = -(3 * (psi ^ 4) * (P ^ 2) / (2 * (8314.4 * TK) ^ 2)) * (B_T ^ 2) / 1000000
            a(14) = -(2 * (psi ^ 2) * (1 - psi) * (1 - 3 * psi) * (P ^ 2) / (8314.4 * TK) ^ 2) * (C_T ^ 2) / 1000000
            a(15) = -(((Ps ^ 2) - (1 + 3 * psi) * (1 - psi) ^ 3 * (P ^ 2)) / (2 * (8314.4 * TK) ^ 2)) * (KB_T ^ 2) / 1000000
            b(0) = P / Ps / ((P - psi * P) / Ps)
            b(1) = 0
            b(2) = -(Z1 * P) / (1 - Z1 * psi * P)
            b(3) = (2 * psi * P / (8314.4 * TK)) * B_T / 1000
            b(4) = -(4 * psi * P / (8314.4 * TK)) * C_T / 1000
            b(5) = 2 * psi * P / (8314.4 * TK) ^ 2 * KB_T / 1000
            b(6) = 3 * (psi ^ 2) * (P ^ 2) / (8314.4 * TK) ^ 2 * Caaa_T / 1000000
            b(7) = (6 * psi - 18 * psi ^ 2) * (P ^ 2) / (2 * (8314.4 * TK) ^ 2) * delta_T / 1000000
            b(8) = -((6 * psi - 9 * psi ^ 2) * (P ^ 2) / (8314.4 * TK) ^ 2) * lnPs_T / 1000000
            b(9) = -((6 * psi + 6 * psi ^ 2) * (P ^ 2) / (2 * (8314.4 * TK) ^ 2)) * KC_T / 1000000
            b(10) = -((2 * psi - 12 * psi ^ 2 + 12 * psi ^ 3) * (P ^ 2) / (8314.4 * TK) ^ 2) * B_T * KB_T / 1000000
            b(11) = -((12 * psi ^ 2 - 24 * psi ^ 3) * (P ^ 2) / (8314.4 * TK) ^ 2) * B_T * C_T / 1000000
            b(12) = (12 * psi - 36 * psi ^ 2 + 24 * psi ^ 3) * (P ^ 2) / (8314.4 * TK) ^ 2 * KB_T * C_T / 1000000
            b(13) = -(12 * psi ^ 3 * (P ^ 2) / (2 * (8314.4 * TK) ^ 2)) * (B_T ^ 2) / 1000000
            b(14) = -((4 * psi - 24 * psi ^ 2 + 24 * psi ^ 3) * (P ^ 2) / (8314.4 * TK) ^ 2) * (C_T ^ 2) / 1000000
            b(15) = (-1 - 18 * psi + 24 * psi ^ 2 - 12 * psi ^ 3) * (P ^ 2) / (2 * (8314.4 * TK) ^ 2) * (KB_T ^ 2) / 1000000
            For j = 0 To 15
                Func = a(j) + Func
                Dfunc = b(j) + Dfunc
            Next
            If Func / Dfunc < 0.000000001 Then Exit For
            psi = psi - Func / Dfunc
            ' The sums are reset only when another step follows. After an early exit, the final
            ' block clears Func itself.
            Func = 0
            Dfunc = 0
        Next

        ' The result omits a(0) and uses the a values from the last computed psi. Exp turns the
        ' sum into a multiplier, so a sum of 0 gives 1.
        Func = 0
        For j = 1 To 15
            Func = a(j) + Func
        Next
        Func = Math.Exp(Func)
        f = Func
    End Function

    ''' <summary>
    ''' Bisects the wet-bulb temperature between -40 and 100 °C. When flagstd is True the pressure
    ''' is 101325 Pa. Otherwise it falls with Elevation: Elevation 0 gives 101325 Pa and Elevation
    ''' 1000 gives about 89874 Pa.
    ''' </summary>
    Public Function Wetbulb(ByVal TC As Double, ByVal W As Double, ByVal flagstd As Boolean, ByVal Elevation As Double) As Double

        Dim Twb1, Twb2, Twbb, PvSat, Pv, Wx, iter, Wcalc, Patm As Double

        If flagstd = True Then
            Patm = 101325
        Else
            Patm = 101325 * (1 - 2.2557700000000003E-05 * Elevation) ^ 5.2559
        End If

        Twb1 = -40
        Twb2 = 100
        iter = 0
        Do
            ' The midpoint of the current bracket; the first pass tests 30.
            Twbb = (Twb2 - Twb1) / 2 + Twb1
            PvSat = Ps(Twbb + 273.15)
            Pv = f(TC, Patm, TC + 273.15, PvSat)
            ' Pv holds the multiplier returned by f. Flooring it at 1 keeps the vapour pressure
            ' Pv·PvSat from dropping below PvSat.
            If Pv < 1 Then
                Pv = 1
            End If
            ' Wx is the saturated humidity ratio at the guessed wet-bulb temperature. Wcalc is the
            ' humidity ratio that this wet bulb implies at dry-bulb TC.
            Wx = 0.622107 * Pv * PvSat / (Patm - Pv * PvSat)
            Wcalc = ((2501 - 2.381 * Twbb) * Wx - 1.006 * (TC - Twbb)) / (2501 + 1.805 * TC - 4.186 * Twbb)

            ' When Wcalc is below the target W, the guess is too cold, so the lower bound moves
            ' up. Otherwise the upper bound moves down.
            If Wcalc < W Then
                Twb1 = Twbb
            Else
                Twb2 = Twbb
            End If
            ' Uses a relative tolerance of 1e-5. With W = 0 the ratio is infinite or NaN and never
            ' passes, so all 1001 passes run and the last midpoint is returned.
            If Math.Abs(W - Wcalc) / W < 0.00001 Then Exit Do
            iter = iter + 1
        Loop While iter <= 1000
        Wetbulb = Twbb
    End Function
    ''' <summary>
    ''' Scales a humidity ratio by a fixed factor: W = 0.01 gives about 69.98.
    ''' </summary>
    Public Function Grain(ByVal W As Double) As Double
        Grain = W / 0.0001429
    End Function
    ''' <summary>
    ''' Returns the sum of a dry-air term and a vapour term. For example, TC 20 and W 0.01 give
    ''' 20.12 + 0.01·2537.1 = 45.49.
    ''' </summary>
    Public Function Enthalpy(ByVal TC As Double, ByVal W As Double) As Double
        Enthalpy = 1.006 * TC + W * (2501 + 1.805 * TC)
    End Function
End Class
