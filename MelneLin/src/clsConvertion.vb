''' <summary>
''' Unit conversions each round to a fixed number of decimals, plus psychrometric routines. Rounding
''' at every step means round trips can drift: FPMtoMPS(100) gives 0.51, and MPStoFPM(0.51) gives
''' 100.39.
''' </summary>
Public Class clsConvertion
    Public Structure Delta
        Dim deltaprs As Single
        Dim deltapre As Single
    End Structure

    Private Const CorPKPG As Integer = 0

    ''' <summary>
    ''' C1 to C7 feed the over-ice formula and C8 to C13 the over-water formula in PSATURATION.
    ''' Being Single, each keeps about 7 significant digits before it is used in Double arithmetic.
    ''' </summary>
    Private Const C1 As Single = -5674.536
    Private Const C2 As Single = 6.3925247
    Private Const C3 As Single = -0.009677843
    Private Const C4 As Single = 6.22157E-07
    Private Const C5 As Single = 0.00000000207478258
    Private Const C6 As Single = -0.000000000000948402381
    Private Const C7 As Single = 4.1635017

    Private Const C8 As Single = -5800.2207
    Private Const C9 As Single = 1.3914993
    Private Const C10 As Single = -0.04864024
    Private Const C11 As Single = 0.000041764768
    Private Const C12 As Single = -0.000000014452093
    Private Const C13 As Single = 6.545967

    Public Function MMtoIN(MM As Double) As Double
        Dim [IN] As Double
        [IN] = Math.Round(MM / 25.4, 4)
        Return [IN]
    End Function
    Public Function FPMtoMPS(Fpm As Double) As Double
        Dim Mps As Double
        Mps = Math.Round(Fpm * 0.3048 / 60, 2)
        Return Mps
    End Function
    Public Function MPStoFPM(MPS As Double) As Double
        Dim FPM As Double
        FPM = Math.Round(MPS * 60 / 0.3048, 2)
        Return FPM
    End Function
    ''' <summary>
    ''' The parameter named BtuH carries kilowatts, so 1 returns 3412.14. With no As clause, the
    ''' function returns Object.
    ''' </summary>
    Public Function KWtoBtuH(BtuH As Double)
        Dim KW
        KW = Math.Round((BtuH) / 0.0002930710702, 2)
        Return KW
    End Function
    ''' <summary>
    ''' 10000 returns 2.93.
    ''' </summary>
    Public Function BtuHtoKW(BtuH As Double)
        Dim KW
        KW = Math.Round((BtuH) * 0.0002930710702, 2)
        Return KW
    End Function
    ''' <summary>
    ''' Solves EnthalpyIMP backwards for the humidity ratio, then rebuilds enthalpy in SI form using
    ''' the rounded FtoC value. For example, BTUlb 28 at TS 75 gives ha of about 0.00914 and a
    ''' result of about 47.28.
    ''' </summary>
    Public Function BTULbtoJPG(BTUlb As Double, TS As Double)
        Dim ha, hg As Double
        ha = (BTUlb - (0.24 * TS)) / (1061 + 0.444 * TS)
        hg = 1.006 * (FtoC(TS)) + ha * (2501 + 1.805 * (FtoC(TS)))
        Return hg
    End Function
    ''' <summary>
    ''' W is in lb of water per lb of dry air. At 75 °F with W 0.01 the result is 28.94, unrounded.
    ''' </summary>
    Public Function EnthalpyIMP(TF As Double, W As Double) As Double
        'Impérial
        Dim Enthalpybtu As Double
        Enthalpybtu = 0.24 * TF + W * (1061 + 0.444 * TF)
        Return Enthalpybtu   'returns the value in btu/lb
    End Function
    ''' <summary>
    ''' The factor works out to 0.1429, the same as GrLbtoGrKg, so 70 returns 10.
    ''' </summary>
    Public Function GrLbToGKg(GrLb As Double)
        Dim GrKg
        GrKg = Math.Round((GrLb) * 1000 * 0.0001429, 2)
        Return GrKg
    End Function
    Public Function GKgToGrLb(GKg As Double)
        Dim GrLb
        GrLb = Math.Round((GKg) / 0.1429, 2)
        Return GrLb
    End Function
    Public Function GrLbtoGrKg(Grain As Double)
        Dim GKg
        GKg = Math.Round(Grain * 0.1429, 2)
        Return GKg
    End Function
    ''' <summary>
    ''' Uses 250 Pa per inch; PatoInWG divides by the same 250. PaToWg uses 248.845 instead, so
    ''' InWGtoPa(1) gives 250 Pa, which PaToWg turns back into 1.00 only after rounding.
    ''' </summary>
    Public Function InWGtoPa(InWG As Double)
        Dim pa
        pa = Math.Round(InWG * 250, 0)
        Return pa
    End Function
    Public Function PatoInWG(Pa As Double)
        Dim InWG
        InWG = Math.Round((Pa) / 250, 3)
        Return InWG
    End Function
    Public Function INtoMM(Inch As Double) As Double
        Dim MM As Double
        MM = Math.Round(Inch * 25.4, 4)
        Return MM
    End Function
    Public Function USGALtoLitre(Gal As Double) As Double
        Dim litre As Double
        litre = Math.Round(Gal * 3.785, 2)
        Return litre
    End Function
    Public Function LitretoUSGAL(Litre As Double) As Double
        Dim Gal As Double
        Gal = Math.Round(Litre / 3.785, 2)
        Return Gal
    End Function
    ''' <summary>
    ''' 1000 m³/h gives 588.6 CFM. CFMtoM3h(1000) gives 1699.0.
    ''' </summary>
    Public Function M3htoCFM(m3h As Double) As Double
        Dim CFM As Double
        CFM = Math.Round(m3h * 0.5885778, 1)
        Return CFM
    End Function
    Public Function m3htoLS(m3h As Double) As Double
        Dim LS As Double
        LS = Math.Round(m3h * 0.277777777777778, 1)
        Return LS
    End Function
    Public Function LStoCFM(LS As Double) As Double
        Dim CFM As Double
        CFM = Math.Round(LS * 2.118880003, 1)
        Return CFM
    End Function
    Public Function LStoM3h(LS As Double) As Double
        Dim m3h As Double
        m3h = Math.Round(LS * 3.6, 1)
        Return m3h
    End Function
    Public Function CFMtoM3h(CFM As Double) As Double
        Dim m3h As Double
        m3h = Math.Round(CFM * 1.699010796, 1)
        Return m3h
    End Function
    Public Function CFMtoLS(CFM As Double) As Double
        Dim LS As Double
        LS = Math.Round(CFM * 0.4719474432, 1)
        Return LS
    End Function
    Public Function psitokPa(psi As Double) As Double
        Dim Kpa As Double
        Kpa = Math.Round(psi * 6.8947, 2)
        Return Kpa
    End Function
    Public Function kPatopsi(Kpa As Double) As Double
        Dim psi As Double
        psi = Math.Round(Kpa * 0.14504, 2)
        Return psi
    End Function
    Public Function FTtoM(FT As Double) As Double
        Dim m As Double
        m = Math.Round(FT * 0.3048, 3)
        Return m
    End Function
    Public Function LBtoKG(LB As Double) As Double
        Dim Kg As Double
        Kg = Math.Round(LB * 0.453592, 3)
        Return Kg
    End Function
    Public Function KGtoLB(KG As Double) As Double
        Dim Lb As Double
        Lb = Math.Round(KG / 0.453592, 3)
        Return Lb
    End Function
    Public Function MtoFT(M As Double) As Double
        Dim feet As Double
        feet = Math.Round(M / 0.3048, 3)
        Return feet
    End Function
    Public Function PaToWg(Pa As Double) As Double
        Dim WG As Double
        WG = Math.Round(Pa / 248.845, 2)
        Return WG
    End Function
    Public Function FtoC(Temperature As Double) As Double
        Dim C As Double
        C = Math.Round((Temperature - 32) / 1.8, 2)
        Return C
    End Function
    ''' <summary>
    ''' 10 hp gives 7.46 kW.
    ''' </summary>
    Public Function HPtoKW(Hp As Double) As Double
        Dim KW As Double
        KW = Math.Round(Hp / 1.34, 2)
        Return KW
    End Function
    ''' <summary>
    ''' Rounds to 5 decimals, so 1000 W gives 1.341 hp.
    ''' </summary>
    Public Function WtoHP(W As Double) As Double
        Dim Hp As Double
        Hp = Math.Round(W * 0.001341, 5)
        Return Hp
    End Function
    Public Function HPtoW(Hp As Double) As Double
        Dim W As Double
        W = Math.Round(Hp / 0.001341, 2)
        Return W
    End Function
    Public Function CtoF(Temperature As Double) As Double
        Dim Fahrenheit As Double
        Fahrenheit = Math.Round((Temperature * 1.8) + 32, 2)
        Return Fahrenheit
    End Function
    ''' <summary>
    ''' The formulas downstream are SI. PSATURATION range-checks its input in °C and returns kPa,
    ''' and WP compares against Patm, so Patm must be in kPa.
    ''' </summary>
    Public Function WBtoRH(ByVal TempF As Double, ByVal WB As Double, ByVal Patm As Double) As Double
        Dim PW As Double
        Dim PS As Double
        Dim W As Double
        Dim RH As Double
        'First derminine W from wet bulb
        W = WTWET(TempF, WB, Patm)
        If W = 9999 Then Return 9999
        'Secondly determine Humid Weight based on W
        PW = W * Patm / (0.62198 + W)
        'Calculate the Saturation pressure Ts: Temperature Saturation
        PS = PSATURATION(TempF)
        ' Patch in prevents out-of-range condition since PW > PS is impossible
        If PW > PS Then PW = PS
        'Calculate relative humidity based in Pw and Ps
        RH = (PW / PS) * 100
        'Return the relative humidity
        WBtoRH = Math.Round(RH, 1)
    End Function
    Public Function RHtoWB(ByVal TempF As Double, ByVal RH As Double, ByVal Patm As Double) As Double
        Dim TempK As Double
        Dim Pws As Double
        Dim Pw As Double
        Dim W As Double
        Dim TLOW As Double
        Dim THIGH As Double
        Dim WetBulbTemp As Double
        ' Adding 273.15 treats TempF as °C when converting to kelvin.
        TempK = TempF + 273.15
        Pws = Pression(TempK)
        Pw = (RH * Pws) / 100
        ' Pw comes in the unit Pression returns, so Patm must be in that same unit.
        W = (0.62198 * Pw) / (Patm - Pw)
        ' The search bounds match PSATURATION's valid range of -100 to 200. Outside it, WTWET
        ' returns 9999.
        TLOW = -100
        THIGH = 200
        WetBulbTemp = WetBulb(TLOW, THIGH, TempF, W, Patm)
        RHtoWB = Math.Round(CtoF(WetBulbTemp), 1)
    End Function
    ''' <summary>
    ''' Bisection on the wet bulb. WTWET rises with the wet bulb, so an F1 above W lowers the upper
    ''' bound. A 9999 result, when the guess is above Tdb, also lowers it.
    ''' </summary>
    Public Function WetBulb(ByVal Tlow As Double, ByVal Thigh As Double, ByVal Tdb As Double, ByVal W As Double, ByVal P As Double) As Double
        ' Version 2005-Sep-13
        ' Solve for the wet bulb temperature given the following:
        ' Tdb = dry bulb temperature           (known, fixed) ° C
        ' W = humidity ratio                   (known, fixed) kg (water) / kg (dry air)
        ' P = Site Pressure at altitude        (known, fixed) Pa
        ' Output: Twb = Wet bulb temperature  ( ° C)
        ' Technique: bisection
        Dim TERR As Double
        Dim TLOWX, THIGHX As Double
        Dim ERR As Double
        On Error Resume Next
        TLOWX = Tlow
        THIGHX = Thigh
        TERR = 0.00001
        Dim itr As Integer
        Dim imax As Integer
        Dim X2 As Double
        Dim F1 As Double
        itr = 0
        imax = 1000 ' Maximum number of iterations
        Do
            itr = itr + 1
            X2 = THIGHX - TLOWX
            WetBulb = TLOWX + X2 / 2
            F1 = WTWET(Tdb, WetBulb, P) '== saturation humidity ratio at WetBulb
            If F1 > W Then 'Compare with required value
                THIGHX = WetBulb
            Else
                TLOWX = WetBulb
            End If
            ' When W = 0 this ratio is infinite or NaN and never passes the test, so the loop
            ' stops only after the 1001-iteration cap.
            ERR = Math.Abs(W - F1) / W
        Loop Until (ERR < TERR) Or (itr > imax)
        Return WetBulb
    End Function
    ''' <summary>
    ''' Returns 9999 when Twet exceeds Tdry, when PSATURATION is out of range, or when WP fails.
    ''' Callers must treat 9999 as "no result".
    ''' </summary>
    Public Function WTWET(ByVal Tdry As Double, ByVal Twet As Double, ByVal Patm As Double) As Double
        ' Version 2005-Aug-05
        ' Calculate the saturation humidity ratio WS from a dry bulb
        ' temperature Tdry and a wet bulb temperature TWB,
        ' given atmospheric pressure Patm.
        Dim RWS As Double
        Dim PWS As Double
        If Twet > Tdry Then
            WTWET = 9999
            Exit Function
        End If
        ' Find the water vapor saturation pressure PWSfrom the wet bulb temperature
        PWS = PSATURATION(Twet)
        If PWS = 9999 Then
            WTWET = 9999
            Exit Function
        End If
        ' Calculate the saturation ratio WS from PWS and Patm
        RWS = WP(PWS, Patm)
        ' Calculate the ratio from WS, Twb, and Tdry
        ' Reference: Equation (34), ASHRAEHandbook, 2005 Fundamentals, Chapter 6, p. 6.9
        If RWS = 9999 Then
            WTWET = 9999
            Exit Function
        End If
        ' When Twet equals Tdry, the numerator and denominator factors cancel and the result
        ' equals RWS, the saturation ratio.
        WTWET = ((2501 - 2.381 * Twet) * RWS - 1.006 * (Tdry - Twet)) / (2501 + 1.805 * Tdry - 4.186 * Twet)
        Exit Function
    End Function
    ''' <summary>
    ''' Returns 9999 when P &gt;= Patm, which keeps the denominator positive. For example, P 2.339
    ''' with Patm 101.325 gives about 0.0147.
    ''' </summary>
    Public Function WP(ByVal P As Double, ByVal Patm As Double) As Double
        ' Version 2005-Aug-05
        ' Calculate the humidity ratio W from a vapor pressure P
        ' and the atmospheric pressure Patm.
        If P >= Patm Then
            WP = 9999
            Exit Function
        End If
        ' Reference: Equation (24), ASHRAE Handbook, 2005 Fundamentals, Chapter 6, p. 6.8
        WP = (0.62198 * P) / (Patm - P)
        Exit Function
    End Function
    Public Function Pression(ByVal tempX As Double) As Double
        Dim Pressionvalue As Double
        ' Ci(0) is never read. j runs from 1 to 5, so Ci(j) pairs with the power (1 - Tr)^j, and
        ' Ci(6) to Ci(9) feed region1 and region2.
        Dim Ci() As Double = New Double() {0, -7.691234564, -26.08023696, -168.1706546, 64.23285504, -118.9646225, 4.16711732, 20.9750676, 1000000000, 6}
        Dim Sigma As Double = 0
        ' tempX is in kelvin.
        Dim Tr As Double = tempX / 647.3
        Dim Si As Double
        Dim j As Integer
        For j = 1 To 5
            Si = Ci(j) * (1 - Tr) ^ j
            Sigma = Sigma + Si
        Next
        Dim region1, region2 As Double
        region1 = 1 / (Tr * (1 + Ci(6) * (1 - Tr) + Ci(7) * (1 - Tr) ^ 2))
        region2 = (1 - Tr) / (Ci(8) * (1 - Tr) ^ 2 + Ci(9))
        Pressionvalue = Math.Exp(Sigma * region1 - region2)
        Return 22120 * Pressionvalue
    End Function
    Public Function PSATURATION(ByVal TS As Double) As Double
        ' Version 2005-Aug-04
        ' Calculate saturation pressure over liquid or solid from Temperature TS.
        '
        ' PS Eqn(5) for -100  <= TDB    <= 0 deg C
        '    Eqn(6) for  0    <= TDB    <= 200 deg C
        ' Accuracy:
        '    -90  <= TS  <= 200 deg C    error is less than or equal to +/- 0.005%
        '    -100 <= TDB <-90 deg C      error is less than or equal to +/- 0.02%
        ' Validity:
        '    -100 <= TDB <= 200 deg C
        Dim PS As Double
        Dim TK As Double
        ' Outside -100 to 200 °C the result is the 9999 sentinel, which WTWET checks for.
        If ((TS < -100) Or (TS > 200)) Then
            PS = 9999
        Else
            ' Calculate saturation pressure from temperature in Kelvin
            TK = TS + 273.15
            ' Exactly 0 °C uses the over-ice formula.
            If TS <= 0 Then ' saturation over ice (below freezing)
                ' Reference: Eqn(5)
                PS = (Math.Exp((C1 / TK) + C2 + (C3 * TK) + (C4 * TK ^ 2) + (C5 * TK ^ 3) + (C6 * TK ^ 4) + (C7 * Math.Log(TK)))) / 1000 'kPa
            Else ' saturation over water (above freezing)
                ' Reference: Eqn(6)
                PS = (Math.Exp((C8 / TK) + C9 + (C10 * TK) + (C11 * TK ^ 2) + (C12 * TK ^ 3) + (C13 * Math.Log(TK)))) / 1000 'kPa
            End If
        End If
        Return PS
    End Function
End Class
