''' <summary>
''' Stand-in for the vendor's Heatex plate-exchanger calculation library, which can't be had. It holds
''' only the members ClsMilazo_heatex calls and calculates from its inputs: a cross-flow pack of square
''' aluminium plates, with the plate side and the plate pitch taken from the model name (H0750/6.0/E:
''' 750 mm plates every 6.0 mm), stacked to the total width given in inch. The channels alternate
''' between the warm (exhaust) and the cold (supply) air, both unmixed.
''' </summary>
Public Class PlateModel

    Private Const PaPerInWG As Double = 249.0889
    Private Const M3sPerCfm As Double = 0.00047194745
    Private Const FpmPerMs As Double = 196.850394
    Private Const LbPerKg As Double = 2.20462
    Private Const Rda As Double = 287.055               ' J/kg·K, dry air
    Private Const PlateThickness As Double = 0.00015    ' m, aluminium plate
    Private Const AluminiumDensity As Double = 2700     ' kg/m³
    Private Const EndPlateThickness As Double = 0.0015  ' m, galvanised steel end plate
    Private Const SteelDensity As Double = 7850         ' kg/m³
    Private Const ProfileMass As Double = 0.8           ' kg/m, each of the four corner profiles
    Private Const PriceFixed As Double = 180            ' assembly and packing of one pack
    Private Const PricePerKg As Double = 9.5            ' material and pressing

    ''' <summary>
    ''' VIN: (1) warm inlet flow in actual cfm, (2) warm inlet static pressure in in. w.g., (3) and (4)
    ''' warm inlet dry and wet bulb in °F, (5) to (8) the same for the cold side, (9) total width in
    ''' inch, (13) barometric pressure in in. w.g. VOUT: (0) error code, 1 when the model or the
    ''' inputs give no exchanger; (22) and (26) warm and cold outlet static pressure in in. w.g.; (23),
    ''' (24), (27), (28) warm and cold outlet dry and wet bulb in °F; (25) cold outlet flow in actual
    ''' cfm; (31) condensate in lb/s; (39) and (40) warm and cold face velocity in fpm; (46) the
    ''' lowest cold inlet temperature in °F before frost forms on the warm side.
    ''' </summary>
    Public Sub Get_Calculation(VIN As Double(), Model As String, VOUT As Double(), Detail As Boolean)

        Dim side, pitch As Double
        Dim width As Double = VIN(9) * 0.0254
        Array.Clear(VOUT, 0, VOUT.Length)
        If Not ReadModel(Model, side, pitch) OrElse VIN(1) <= 0 OrElse VIN(5) <= 0 OrElse width < 2 * pitch Then
            VOUT(0) = 1
            Exit Sub
        End If

        Dim p As Double = VIN(13) * PaPerInWG
        ' Index 0 is the warm side, index 1 the cold side.
        Dim T() As Double = {FtoC(VIN(3)), FtoC(VIN(7))}
        Dim W() As Double = {WfromWB(T(0), FtoC(VIN(4)), p), WfromWB(T(1), FtoC(VIN(8)), p)}
        Dim Q() As Double = {VIN(1) * M3sPerCfm, VIN(5) * M3sPerCfm}
        Dim m(1), C(1), h(1), dP(1) As Double

        Dim channels As Integer = CInt(Math.Floor(width / pitch))
        Dim n() As Integer = {channels \ 2, channels - channels \ 2}
        Dim gap As Double = pitch - PlateThickness
        Dim area As Double = (channels - 1) * side * side

        For i As Integer = 0 To 1
            m(i) = Q(i) / SpecificVolume(T(i), W(i), p)
            C(i) = m(i) * (1006 + 1860 * W(i))
            Channel(Q(i), T(i), W(i), p, n(i), side, gap, width, h(i), dP(i))
        Next
        Dim UA As Double = area / (1 / h(0) + 1 / h(1))

        ' The warmer stream gives heat and may condense. While it condenses it is taken with the
        ' capacity rate its enthalpy drop gives over its temperature drop, until that settles.
        Dim ih As Integer = If(T(0) >= T(1), 0, 1)
        Dim ic As Integer = 1 - ih
        Dim Cw As Double = C(ih)
        Dim Qx, Thot, Whot As Double
        Thot = T(ih)
        Whot = W(ih)
        For it As Integer = 1 To 100
            Qx = CrossFlow(UA, Cw, C(ic)) * Math.Min(Cw, C(ic)) * (T(ih) - T(ic))
            If Qx <= 0 Then Exit For
            Thot = TfromH(Enthalpy(T(ih), W(ih)) - Qx / m(ih) / 1000, W(ih), p, T(ic) - 50, T(ih))
            Whot = Math.Min(W(ih), Wsat(Thot, p))
            Dim Cnew As Double = Qx / (T(ih) - Thot)
            If Math.Abs(Cnew - Cw) < 0.0001 * Cw Then Exit For
            Cw = (Cw + Cnew) / 2
        Next

        Dim Tout(1), Wout(1) As Double
        Tout(ih) = Thot
        Wout(ih) = Whot
        Tout(ic) = T(ic) + Qx / C(ic)
        Wout(ic) = W(ic)

        ' Frost: the plate where the cold inlet meets the warm outlet sits between the two airs in
        ' proportion to their film coefficients. It frosts once it is below 0 °C and below the warm
        ' air's dew point. With the dry share k of the temperature difference the warm air loses,
        ' that wall temperature is linear in the cold inlet temperature.
        Dim k As Double = CrossFlow(UA, C(0), C(1)) * Math.Min(C(0), C(1)) / C(0)
        Dim Tth As Double = Math.Min(0, DewPoint(W(0), p))
        Dim Tfrost As Double = ((h(0) + h(1)) * Tth - h(0) * T(0) * (1 - k)) / (h(0) * k + h(1))

        VOUT(22) = VIN(2) - dP(0) / PaPerInWG
        VOUT(23) = CtoF(Tout(0))
        VOUT(24) = CtoF(WetBulb(Tout(0), Wout(0), p))
        VOUT(25) = VIN(5) * SpecificVolume(Tout(1), Wout(1), p) / SpecificVolume(T(1), W(1), p)
        VOUT(26) = VIN(6) - dP(1) / PaPerInWG
        VOUT(27) = CtoF(Tout(1))
        VOUT(28) = CtoF(WetBulb(Tout(1), Wout(1), p))
        VOUT(31) = m(ih) * (W(ih) - Whot) * LbPerKg
        VOUT(39) = Q(0) / (side * width) * FpmPerMs
        VOUT(40) = Q(1) / (side * width) * FpmPerMs
        VOUT(46) = CtoF(Tfrost)

        For i As Integer = 1 To VOUT.Length - 1
            If Double.IsNaN(VOUT(i)) Or Double.IsInfinity(VOUT(i)) Then VOUT(0) = 1
        Next

    End Sub

    ''' <summary>
    ''' Prices one pack of the model's plates over the total width in inch, VIN(4). VOUT(24) is the
    ''' price and VOUT(29) the weight in lb; VOUT(0) is 1 when the model or the width gives no pack.
    ''' </summary>
    Public Sub get_Price(VIN As Double(), Model As String, VOUT As Double(), ByRef Edition As String, ByRef Result As String, Detail As Boolean)

        Dim side, pitch As Double
        Dim width As Double = VIN(4) * 0.0254
        Array.Clear(VOUT, 0, VOUT.Length)
        If Not ReadModel(Model, side, pitch) OrElse width < 2 * pitch Then
            VOUT(0) = 1
            Exit Sub
        End If

        Dim plates As Integer = CInt(Math.Floor(width / pitch)) - 1
        Dim weight As Double = plates * side * side * PlateThickness * AluminiumDensity _
            + 2 * side * side * EndPlateThickness * SteelDensity + 4 * width * ProfileMass

        VOUT(24) = Math.Round(PriceFixed + PricePerKg * weight, 2)
        VOUT(29) = weight * LbPerKg

    End Sub

    ''' <summary>
    ''' Reads series + four-digit side in mm + "/" + pitch in mm + "/" + letter, giving both in m.
    ''' </summary>
    Private Function ReadModel(Model As String, ByRef side As Double, ByRef pitch As Double) As Boolean

        Dim parts() As String = Split(Model & "", "/")
        Dim sideMM, pitchMM As Double
        If parts.Length <> 3 OrElse parts(0).Length < 5 Then Return False
        If Not Double.TryParse(Right(parts(0), 4), Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, sideMM) Then Return False
        If Not Double.TryParse(parts(1).Replace(",", "."), Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, pitchMM) Then Return False
        If sideMM <= 0 Or pitchMM <= PlateThickness * 1000 Then Return False
        side = sideMM / 1000
        pitch = pitchMM / 1000
        Return True

    End Function

    ''' <summary>
    ''' Film coefficient (W/m²·K) and pressure drop (Pa) of one side from its channel velocity:
    ''' flow between parallel plates with a hydraulic diameter of twice the gap. Laminar (Stephan,
    ''' developing flow) or Gnielinski, whichever is larger; friction 96/Re or Blasius, whichever is
    ''' larger; plus the contraction into and the expansion out of the channels.
    ''' </summary>
    Private Sub Channel(Q As Double, TC As Double, W As Double, p As Double, n As Integer, side As Double, gap As Double, width As Double, ByRef h As Double, ByRef dP As Double)

        Dim TK As Double = TC + 273.15
        Dim rho As Double = (1 + W) / SpecificVolume(TC, W, p)
        Dim mu As Double = 0.00001716 * (TK / 273.15) ^ 1.5 * (273.15 + 110.4) / (TK + 110.4)
        Dim kAir As Double = 0.0241 * (TK / 273.15) ^ 0.81
        Dim Pr As Double = (1006 + 1860 * W) * mu / kAir
        Dim Dh As Double = 2 * gap
        Dim V As Double = Q / (n * side * gap)
        Dim Re As Double = rho * V * Dh / mu

        Dim xs As Double = side / (Dh * Re * Pr)
        Dim NuLam As Double = 7.55 + 0.024 * xs ^ -1.14 / (1 + 0.0358 * Pr ^ 0.17 * xs ^ -0.64)
        Dim ft As Double = (0.79 * Math.Log(Re) - 1.64) ^ -2
        Dim NuTurb As Double = (ft / 8) * (Re - 1000) * Pr / (1 + 12.7 * Math.Sqrt(ft / 8) * (Pr ^ (2 / 3) - 1))
        h = Math.Max(NuLam, NuTurb) * kAir / Dh

        Dim fr As Double = Math.Max(96 / Re, 0.316 * Re ^ -0.25)
        Dim sigma As Double = n * gap / width
        dP = (fr * side / Dh + 0.5 * (1 - sigma) + (1 - sigma) ^ 2) * rho * V * V / 2

    End Sub

    ''' <summary>
    ''' Effectiveness of a cross-flow exchanger with both streams unmixed.
    ''' </summary>
    Private Function CrossFlow(UA As Double, C1 As Double, C2 As Double) As Double
        Dim Cmin As Double = Math.Min(C1, C2)
        Dim Cr As Double = Cmin / Math.Max(C1, C2)
        Dim NTU As Double = UA / Cmin
        Return 1 - Math.Exp(NTU ^ 0.22 / Cr * (Math.Exp(-Cr * NTU ^ 0.78) - 1))
    End Function

    ''' <summary>
    ''' Saturation pressure in Pa (Hyland-Wexler, over ice at or below 0 °C, over water above).
    ''' </summary>
    Private Function Psat(TC As Double) As Double
        Dim TK As Double = TC + 273.15
        If TC <= 0 Then
            Return Math.Exp(-5674.5359 / TK + 6.3925247 - 0.009677843 * TK + 0.00000062215701 * TK ^ 2 _
                + 0.0000000020747825 * TK ^ 3 - 0.00000000000094840240 * TK ^ 4 + 4.1635019 * Math.Log(TK))
        End If
        Return Math.Exp(-5800.2206 / TK + 1.3914993 - 0.048640239 * TK + 0.000041764768 * TK ^ 2 _
            - 0.000000014452093 * TK ^ 3 + 6.5459673 * Math.Log(TK))
    End Function

    Private Function Wsat(TC As Double, p As Double) As Double
        Dim ps As Double = Psat(TC)
        Return 0.621945 * ps / (p - ps)
    End Function

    ''' <summary>
    ''' Humidity ratio from dry and wet bulb in °C, with the wet-bulb relation ClsMilazo_heatex uses.
    ''' </summary>
    Private Function WfromWB(TC As Double, WBC As Double, p As Double) As Double
        Return ((2501 - 2.381 * WBC) * Wsat(WBC, p) - 1.006 * (TC - WBC)) / (2501 + 1.805 * TC - 4.186 * WBC)
    End Function

    Private Function WetBulb(TC As Double, W As Double, p As Double) As Double
        Dim lo As Double = -60
        Dim hi As Double = TC
        If W >= WfromWB(TC, TC, p) Then Return TC
        For i As Integer = 1 To 60
            Dim mid As Double = (lo + hi) / 2
            If WfromWB(TC, mid, p) < W Then lo = mid Else hi = mid
        Next
        Return (lo + hi) / 2
    End Function

    Private Function DewPoint(W As Double, p As Double) As Double
        Dim pw As Double = p * W / (0.621945 + W)
        Dim lo As Double = -80
        Dim hi As Double = 100
        For i As Integer = 1 To 60
            Dim mid As Double = (lo + hi) / 2
            If Psat(mid) < pw Then lo = mid Else hi = mid
        Next
        Return (lo + hi) / 2
    End Function

    ''' <summary>
    ''' Moist-air enthalpy in kJ per kg of dry air.
    ''' </summary>
    Private Function Enthalpy(TC As Double, W As Double) As Double
        Return 1.006 * TC + W * (2501 + 1.86 * TC)
    End Function

    ''' <summary>
    ''' Temperature at which air that started with humidity ratio W has enthalpy H (kJ/kg), holding
    ''' no more water than saturation allows.
    ''' </summary>
    Private Function TfromH(H As Double, W As Double, p As Double, lo As Double, hi As Double) As Double
        For i As Integer = 1 To 60
            Dim mid As Double = (lo + hi) / 2
            If Enthalpy(mid, Math.Min(W, Wsat(mid, p))) < H Then lo = mid Else hi = mid
        Next
        Return (lo + hi) / 2
    End Function

    ''' <summary>
    ''' m³ of moist air per kg of dry air.
    ''' </summary>
    Private Function SpecificVolume(TC As Double, W As Double, p As Double) As Double
        Return Rda * (TC + 273.15) * (1 + 1.6078 * W) / p
    End Function

    Private Function FtoC(TF As Double) As Double
        Return (TF - 32) / 1.8
    End Function

    Private Function CtoF(TC As Double) As Double
        Return TC * 1.8 + 32
    End Function

End Class
