' Converts between imperial and metric units for area, temperature, length, speed, airflow,
' pressure, mass, power and moisture, and computes psychrometric values. Most converters multiply
' or divide by a fixed factor and round with Math.Round, which rounds midpoints to even. The
' psychrometric path runs from WBtoRH or RHtoWB into Ps for a saturation vapour pressure and into
' f for a correction factor on that pressure. Callers give f a Celsius temperature, its Kelvin
' value (TC + 273.15) and the Ps result for that Kelvin value. No method reads or writes a field,
' so calls are independent and may come in any order.
Option Explicit On

Public Class ClsConvert

    Public Structure Delta
        Public deltaprs As Single
        Public deltapre As Single
    End Structure
    Private PatmKPG As Single
    Const CorPKPG As Integer = 0
    Const eplast As Double = 0.2
    Const ealum As Double = 0.089
    Const kplast As Double = 0.216
    Const kalum As Integer = 216
    Const ctem As Integer = 1506
    Const nail As Double = 0.6
    Const CPAIR As Integer = 1000
    Const cpeau As Double = 4.187
    Const cpvap As Double = 1872.3
    Const mu As Double = 0.00001684

    Const C1 As Single = -5674.536
    Const C2 As Single = 6.3925247
    Const C3 As Single = -0.009677843
    Const C4 As Single = 0.000000622157
    Const C5 As Single = 2.0747826 * 0.000000001
    Const C6 As Single = -9.484024 * (10 ^ -13)
    Const C7 As Single = 4.1635017
    Const C8 As Single = -5800.2207
    Const C9 As Single = 1.3914993
    Const C10 As Single = -0.04864024
    Const C11 As Single = 4.1764768 * 0.00001
    Const C12 As Single = -1.4452093 * (10 ^ -8)
    Const C13 As Single = 6.545967
    ''' <summary>
    ''' Unlike most converters here, the area pair returns the raw product without rounding;
    ''' SquareMToSquareFt divides by the same 0.0929, so the two invert each other exactly.
    ''' </summary>
    Public Function SquareFtToSquareM(ByVal squareFeet As Double) As Double
        Return squareFeet * 0.0929
    End Function
    Public Function SquareMToSquareFt(ByVal squareMeters As Double) As Double
        'Convert square meters to square feet 
        Return squareMeters / 0.0929
    End Function
    ''' <summary>
    ''' FtoC and CtoF each have a Single overload that returns the unrounded value and a Double
    ''' overload further down that rounds to 2 decimals; the argument type picks which, so 100 °F
    ''' gives 37.777… as a Single but 37.78 as a Double.
    ''' </summary>
    Public Function FtoC(ByVal Temperature As Single) As Double
        'Convert F to C 
        Return (Temperature - 32) * ((5 / 9))
    End Function
    Public Function CtoF(ByVal Temperature As Single) As Double
        'Convert C to F 
        Return (Temperature * 1.8) + 32
    End Function
    ''' <summary>
    ''' Rounds to 3 decimals: 25.4 mm gives 0.999998, which becomes 1.
    ''' </summary>
    Public Function MMtoIN(ByVal MM As Double) As Double
        'Convert MM to Inch 
        Return System.Math.Round(MM * 0.03937, 3)
    End Function
    Public Function INtoMM(ByVal Inch As Double) As Double
        'Convert Inch to MM
        Return System.Math.Round(Inch / 0.03937, 3)
    End Function
    ''' <summary>
    ''' Subtracts the rounded half from the exact half: 4 gives 2 - 2 = 0, so True; 5 gives 2.5 -
    ''' CLng(2.5) = 2.5 - 2 = 0.5, so False. CLng rounds midpoints to even, but an odd input still
    ''' leaves ±0.5, which is never zero.
    ''' </summary>
    Public Function IsEven(ByVal TestVal As Long) As Boolean

        Dim TEST As Boolean = False
        TEST = IIf(CSng(TestVal / 2 - CLng(TestVal / 2)) <> 0, False, True)
        IsEven = TEST
    End Function
    ''' <summary>
    ''' Not rounded, so 1 m/s gives about 196.85 fpm; FPMtoMPS applies the same two factors in
    ''' reverse.
    ''' </summary>
    Public Function MetersSecondToFeetMinute(ByVal ms As Single _
           ) As Double

        ' convert meters per second to feet per minute.
        Return ((ms / 0.3048) * 60.0)

    End Function
    ''' <summary>
    ''' Rounds to 4 decimals: 196.85 fpm gives 0.999998, which becomes 1.
    ''' </summary>
    Public Function FPMtoMPS(ByVal Fpm As Double) As Double
        'Convert from fpm to mps
        Return System.Math.Round(Fpm * 0.3048 / 60.0, 4)
    End Function
    ''' <summary>
    ''' 12000 BtuH gives 3.5168… and rounds to 3.52.
    ''' </summary>
    Public Function BtuHtoKW(ByVal BtuH As Double) As Double
        'Convert BtuH to kw (1btu\h = 0,0002930710702kw)
        Return System.Math.Round((BtuH * 0.0002930710702), 2)
    End Function
    ''' <summary>
    ''' Backs Tmp out of BTUlb by removing 0.24 per °F and dividing by 1061 + 0.444·TS, then
    ''' rebuilds the result as 1.006 per °C plus Tmp times (2501 + 1.805 per °C). TS is a Double, so
    ''' both FtoC calls use the rounding overload.
    ''' </summary>
    Public Function BTULbtoJPG(ByVal BTUlb As Double, ByVal TS As Double) As Double
        'Du rapport d'ete v 1.02
        Dim Tmp As Double = (BTUlb - (0.24 * TS)) / (1061 + (0.444 * TS))
        Return 1.006 * FtoC(TS) + Tmp * (2501 + 1.805 * FtoC(TS))
    End Function
    ''' <summary>
    ''' 1000 × 0.0001429 is the same 0.1429 factor that GrLbtoGrKg uses, so the two give equal
    ''' results: 10 gives 1.43. GKgToGrLb divides by 0.1429 to invert it.
    ''' </summary>
    Public Function GrLbToGKg(ByVal GrLb As Double) As Double
        'Convert Gr\Lb in Gr\Kg
        Return System.Math.Round((GrLb * 1000 * 0.0001429), 2)
    End Function
    Public Function GKgToGrLb(ByVal GKg As Double) As Double
        'Convert Gr\Kg in Gr\Lb 
        Return System.Math.Round(GKg / 0.1429, 2)
    End Function

    Public Function GrLbtoGrKg(ByVal Grain As Double) As Double
        'Convert Gr\Lb in Gr\Kg 
        Return System.Math.Round((Grain * 0.1429), 2)
    End Function


    ''' <summary>
    ''' Uses a flat 250 Pa per unit; PatoInWG divides by the same 250, so the pair inverts up to
    ''' 3-decimal rounding.
    ''' </summary>
    Public Function InWGtoPa(ByVal InWG As Double) As Double
        'Convert In WG to Pa
        Return System.Math.Round(InWG * 250, 3)
    End Function
    Public Function PatoInWG(ByVal pa As Double) As Double
        'Convert Pa to In Wg
        Return System.Math.Round(pa / 250, 3)
    End Function

    Public Function USGALtoLitre(ByVal Gal As Double) As Double
        'Convert USGAL To Litre
        Return System.Math.Round((Gal * 3.785), 2)
    End Function
    ''' <summary>
    ''' Rounds to whole CFM: 100 m3h gives 58.86, which becomes 59. The airflow converters round to
    ''' 0 decimals for CFM and to 1 for l/s and m3h.
    ''' </summary>
    Public Function m3htoCFM(ByVal m3h As Double) As Double
        'Convert m3h in CFM
        Return System.Math.Round((m3h * 0.5885778), 0)
    End Function
    ''' <summary>
    ''' 0.2777… is 1/3.6, the inverse of the factor in lsToM3h.
    ''' </summary>
    Public Function m3htoLS(ByVal m3h As Double) As Double
        'Convert m3h in LS
        Return System.Math.Round((m3h * 0.277777777777778), 1)
    End Function

    Public Function lsToCFM(ByVal LS As Double) As Double
        'Convert LS in CFM
        Return System.Math.Round((LS * 2.118880003), 0)
    End Function

    Public Function lsToM3h(ByVal LS As Double) As Double
        'Convert LS in M3h
        Return System.Math.Round((LS * 3.6), 1)
    End Function
    Public Function CFMtoM3h(ByVal CFM As Double) As Double
        'Cnvert CFM in m3h
        Return System.Math.Round((CFM * 1.699010796), 1)
    End Function
    Public Function CFMtoLS(ByVal CFM As Double) As Double
        'Convert CFM in l/s
        Return System.Math.Round((CFM * 0.4719474432), 1)
    End Function
    ''' <summary>
    ''' 14.7 psi gives 101.352…, which rounds to 101.35 kPa.
    ''' </summary>
    Public Function psitokPa(ByVal psi As Double) As Double
        'Convert psi to Kpa
        Return System.Math.Round(psi * 6.8947, 2)
    End Function
    Public Function kPatopsi(ByVal Kpa As Double) As Double
        'Convert Kpa to psi
        Return System.Math.Round(Kpa * 0.14504, 2)
    End Function
    Public Function FTtoM(ByVal FT As Double) As Double
        'Convert FT to Meter 
        Return System.Math.Round(FT * 0.3048, 3)
    End Function
    ''' <summary>
    ''' KGtoLB divides by the same 0.453592, so a round trip returns the input up to 3-decimal
    ''' rounding.
    ''' </summary>
    Public Function LBtoKG(ByVal LB As Double) As Double
        'Convert Lb to Kg 
        Return System.Math.Round(LB * 0.453592, 3)
    End Function
    Public Function KGtoLB(ByVal KG As Double) As Double
        'Convert Kg to Lb 
        Return System.Math.Round(KG / 0.453592, 3)
    End Function
    Public Function MtoFT(ByVal M As Double) As Double
        'Convert Meter to Ft  
        Return System.Math.Round(M / 0.3048, 3)
    End Function
    ''' <summary>
    ''' Divides by 248.845 rather than the 250 of PatoInWG, so the two disagree slightly: 1000 Pa
    ''' gives 4.02 here and 4 there.
    ''' </summary>
    Public Function PaToWg(ByVal Pa As Double) As Double
        'Convert Pascal to Wg 
        Return System.Math.Round(Pa / 248.845, 2)
    End Function
    Public Function FtoC(ByVal Temperature As Double) As Double
        'Convert F to C 
        Return System.Math.Round((Temperature - 32) / 1.8, 2)
    End Function
    ''' <summary>
    ''' Divides by 1.34 while HPtoW divides by 0.001341: 1 hp gives 0.75 kW here and 745.71 W from
    ''' HPtoW.
    ''' </summary>
    Public Function HPtoKW(ByVal Hp As Double) As Double
        'Convert HP to KW 
        Return System.Math.Round(Hp / 1.34, 2)
    End Function
    Public Function HPtoW(ByVal Hp As Double) As Double
        'Convert HP to W 
        Return System.Math.Round(Hp / 0.001341, 2)
    End Function
    ''' <summary>
    ''' Keeps 5 decimals because results are small: 745.7 W gives 0.99998 hp.
    ''' </summary>
    Public Function WtoHP(ByVal W As Double) As Double
        'Convert W to Hp 
        Return System.Math.Round(W * 0.001341, 5)
    End Function

    Public Function CtoF(ByVal Temperature As Double) As Double
        'Convert C to F 
        Return System.Math.Round((Temperature * 1.8) + 32, 2)
    End Function

    ''' <summary>
    ''' Computes a saturation humidity ratio at the wet bulb and turns it into the actual ratio DP
    ''' with a wet-bulb balance. It then computes the saturation ratio H at the dry bulb and
    ''' converts DP/H into a percentage rounded to 2 decimals.
    ''' </summary>
    Public Function WBtoRH(ByVal TC As Double, ByVal WB As Double, ByVal P As Double) As Double
        ' TC (in deg.C), Wet Bulb WB (in deg.C), and atm.pressure P (in Pa)
        ' values are valid for temperatures above 0 deg.C.
        Dim TK, PSat, FW, W, DP, TWK, PSW, PW, H, H_H As Double
        Const CPDRYA As Double = 1.006
        Const CPWAT As Double = 4.186
        Const CPWTR As Double = 1.805

        TK = WB + 273.15

        ' getting saturated vapor pressure from  the wet bulb temperature
        PSat = Ps(TK)

        ' getting humidity ratio from the wet bulb temperature
        FW = f(WB, P, TK, PSat)
        ' A factor below 1 is raised to 1, so it can only raise the saturation pressure; the
        ' dry-bulb factor PW below is used as f returns it.
        If FW < 1 Then FW = 1
        ' 0.622107 times the vapour pressure over the remaining dry-air pressure gives a mass
        ' ratio. The same form recurs for H here and for W and PW in RHtoWB.
        W = 0.622107 * FW * PSat / (P - FW * PSat)

        ' getting dew point from the humidity ratio
        DP = (2501.0 - 2.381 * WB) * W - CPDRYA * (TC - WB)
        ' DP holds a humidity ratio here, not a temperature. It is the same expression RHtoWB's
        ' loop evaluates for its trial WB, so the two functions invert the same relation.
        DP = DP / (2501.0 + CPWTR * TC - CPWAT * WB)

        ' getting vapor pressure from the dew point
        TWK = TC + 273.15
        PSW = Ps(TWK)
        PW = f(TC, P, TWK, PSW)
        H = 0.622107 * PW * PSW / (P - PW * PSW)

        ' getting relative humidity
        H_H = DP / H / (1 - (1 - DP / H) * (PW * PSW / P))
        'getting RH
        Return System.Math.Round((H_H * 100), 2)
    End Function

    ''' <summary>
    ''' Converts RH into a target humidity ratio DP at TC. It then bisects a trial temperature until
    ''' the wet-bulb balance at that temperature reproduces DP, and returns the trial rounded to 1
    ''' decimal.
    ''' </summary>
    Public Function RHtoWB(ByVal TC As Double, ByVal RH As Double, ByVal P As Double) As Double
        ' TC (in deg.C),relative humidity RH (%),and atm.pressure P (in Pa)

        Dim TK, PSat, W, DP, PW, WB As Double
        Const CPDRYA As Double = 1.006
        Const CPWAT As Double = 4.186
        Const CPWTR As Double = 1.805


        ' getting saturated vapor pressure
        TK = TC + 273.15

        PSat = Ps(TK)

        ' getting W from Tdp.
        PW = f(TC, P, TK, PSat)
        ' W is the saturation ratio at the dry bulb; PW is reused inside the loop for a different
        ' quantity.
        W = 0.622107 * PW * PSat / (P - PW * PSat)

        ' getting dew point temperature
        DP = RH / 100 / (1 + (1 - RH / 100) * W / 0.622107) * W

        ' getting saturation temperature from the dew point temperature by iterations
        Dim Tmin, Tmax, Ttry, Pstry, Ftry As Double

        ' The search window is -40 to 200 °C, so a wet bulb outside it cannot be reached; Ps
        ' changes formula at 0 °C within this window.
        Tmin = -40
        Tmax = 200

        Dim count As Double = 0
        Do
            ' using a weird form of the binary search method to find the wet bulb
            Ttry = (Tmax - Tmin) / 2 + Tmin
            'get f(x)
            Pstry = Ps(Ttry + 273.15)
            Ftry = f(Ttry, P, Ttry + 273.15, Pstry)
            If Ftry < 1 Then Ftry = 1
            PW = 0.622107 * Ftry * Pstry / (P - Ftry * Pstry)
            WB = (2501.0 - 2.381 * Ttry) * PW - CPDRYA * (TC - Ttry)
            WB = WB / (2501.0 + CPWTR * TC - CPWAT * Ttry)
            ' The update assumes the trial ratio rises with Ttry: a trial below the target moves
            ' Tmin up, otherwise Tmax comes down.
            If WB < DP Then
                Tmin = Ttry
            Else
                Tmax = Ttry
            End If
            ' Stops when the relative gap is under 1e-5, otherwise after 1001 passes with the last
            ' Ttry. After 25 halvings the window is about 7e-6 °C wide, far finer than the
            ' 1-decimal result.
            If Math.Abs(DP - WB) / DP < 0.00001 Then
                Exit Do
            End If
            count += 1

        Loop While count <= 1000

        'getting WB valid for temperatures below 200 deg.C
        Return System.Math.Round(Ttry, 1)
    End Function
    ''' <summary>
    ''' Returns a saturation vapour pressure for a Kelvin temperature. Callers subtract it from P in
    ''' pascals, so the 10^6 factor puts it on that scale.
    ''' </summary>
    Public Function Ps(ByVal TK As Double) As Double
        ' getting partial vapor pressure.
        If TK < 273.15 Then 'using a simplified form for temperatures below 0 deg.C
            ' Below 273.15 K a fifth-degree polynomial in TK is evaluated directly.
            Ps = -1922159.5948 + 40288.865238 * TK - 338.50127537 * TK ^ 2 + 1.425383278154 * TK ^ 3 - 0.0030089728993999997 * TK ^ 4 + 2.5482607834999997E-06 * TK ^ 5
        Else ' using a simplified form

            Dim OmegaPs, AaPs, BbPs, CcPs As Double
            ' OmegaPs offsets TK by a small temperature-dependent correction, and AaPs, BbPs and
            ' CcPs are quadratics in it.
            OmegaPs = TK / 1 - (0.23855557567849) / (TK / 1 - 650.17534844798)
            AaPs = OmegaPs ^ 2 + (1167.0521452767) * OmegaPs - (724213.16703206)
            BbPs = -17.073846940092 * OmegaPs ^ 2 + 12020.82470247 * OmegaPs - 3232555.0322333
            CcPs = 14.91510861353 * OmegaPs ^ 2 - 4823.2657361591 * OmegaPs + 405113.40542057
            ' Takes the root of A·x² + B·x + C in the form 2C/(-B + √(B² - 4AC)), then raises it
            ' to the fourth power.
            Ps = 10 ^ 6 * (2 * CcPs / (-BbPs + (BbPs ^ 2 - 4 * AaPs * CcPs) ^ 0.5)) ^ 4
        End If
    End Function

    ''' <summary>
    ''' Returns a factor that callers multiply into the saturation pressure for temperature TC at
    ''' total pressure P. It precomputes temperature-dependent coefficients and solves for delta_v
    ''' by Newton iteration. The result is the exponential of the terms fi(1) to fi(15).
    ''' </summary>
    Public Function f(ByVal TC As Double, ByVal P As Double, ByVal TK As Double, ByVal Ps As Double) As Double
        Dim Delta As Double
        Dim B(33, 2) As Double
        Dim fi(15) As Double
        Dim DfiDf(15) As Double
        Dim om, ap, bp, cp, vapor As Double
        Dim betaas, betam, bklina, klinab, dadv, dddroE, dddroS As Double
        Dim delta_v As Double
        Dim i, ComptCase As Integer
        Dim Summa, DSumma, Increm As Double

        ' Delta is nonzero only below 180 °C.
        If TC < 180 Then
            Delta = 0.001 * ((0.0007120189263000001 + (0.00000520007275800000 * TC)) / (1 + (0.01093290154 * TC) - (0.00003305044473 * TC ^ 2))) ^ 2
        Else
            Delta = 0
        End If

        ' om is 1000 over the Kelvin temperature. ap and bp are fits in om, combined into cp and
        ' scaled into vapor, which enters only fi(2) and its derivative.
        om = 1000 / (TC + 273.15)
        ap = Math.Exp(-19.786773 + 23.393048 * om - 9.8984983 * om ^ 2 + 2.2363172 * om ^ 3 - 0.29618434 * om ^ 4 + 0.017084932 * om ^ 5)
        bp = (-288743.088) + 111167.594 * om + 491323.518 / om - 27988.2964 * om ^ 2 - 529382.752 / (om ^ 2) + 4444.4453 * om ^ 3 + 328398.259 / (om ^ 3) - 404.94098 * om ^ 4 - 89505.6879 / (om ^ 4) + 16.1931127 * om ^ 5
        cp = 0.22 / ap + 0.78 / bp
        vapor = 0.0001 * cp / 101325

        ' Each row holds two exponents and a coefficient for the Increm sum. Column 0 multiplies
        ' the term and powers (7.1 - P/16530000), column 1 powers (1386/TK - 1.222), and column 2
        ' is the coefficient. Rows 0 to 7 have 0 in column 0, so they add nothing.
        B(0, 0) = 0
        B(0, 1) = -2
        B(0, 2) = 0.14632971213167
        B(1, 0) = 0
        B(1, 1) = -1
        B(1, 2) = -0.84548187169114
        B(2, 0) = 0
        B(2, 1) = 0
        B(2, 2) = -3.7563603672040005
        B(3, 0) = 0
        B(3, 1) = 1
        B(3, 2) = 3.3855169168385
        B(4, 0) = 0
        B(4, 1) = 2
        B(4, 2) = -0.95791963387872
        B(5, 0) = 0
        B(5, 1) = 3
        B(5, 2) = 0.15772038513228
        B(6, 0) = 0
        B(6, 1) = 4
        B(6, 2) = -0.016616417199501
        B(7, 0) = 0
        B(7, 1) = 5
        B(7, 2) = 0.00081214629983568
        B(8, 0) = 1
        B(8, 1) = -9
        B(8, 2) = 0.00028319080123804
        B(9, 0) = 1
        B(9, 1) = -7
        B(9, 2) = -0.00060706301565874
        B(10, 0) = 1
        B(10, 1) = -1
        B(10, 2) = -0.018990068218419004
        B(11, 0) = 1
        B(11, 1) = 0
        B(11, 2) = -0.032529748770505004
        B(12, 0) = 1
        B(12, 1) = 1
        B(12, 2) = -0.021841717175414
        B(13, 0) = 1
        B(13, 1) = 3
        B(13, 2) = -5.283835796993001E-05
        B(14, 0) = 2
        B(14, 1) = -3
        B(14, 2) = -0.00047184321073267
        B(15, 0) = 2
        B(15, 1) = 0
        B(15, 2) = -0.00030001780793026
        B(16, 0) = 2
        B(16, 1) = 1
        B(16, 2) = 4.7661393906987E-05
        B(17, 0) = 2
        B(17, 1) = 3
        B(17, 2) = -4.4141845330846005E-06
        B(18, 0) = 2
        B(18, 1) = 17
        B(18, 2) = -7.2694996297594E-16
        B(19, 0) = 3
        B(19, 1) = -4
        B(19, 2) = -3.1679644845054E-05
        B(20, 0) = 3
        B(20, 1) = 0
        B(20, 2) = -2.8270797985312004E-06
        B(21, 0) = 3
        B(21, 1) = 6
        B(21, 2) = -8.5205128120103E-10
        B(22, 0) = 4
        B(22, 1) = -5
        B(22, 2) = -2.2425281908000003E-06
        B(23, 0) = 4
        B(23, 1) = -2
        B(23, 2) = -6.517122289560099E-07
        B(24, 0) = 4
        B(24, 1) = 10
        B(24, 2) = -1.4341729937924E-13
        B(25, 0) = 5
        B(25, 1) = -8
        B(25, 2) = -4.0516996860117E-07
        B(26, 0) = 8
        B(26, 1) = -11
        B(26, 2) = -1.2734301741641E-09
        B(27, 0) = 8
        B(27, 1) = -6
        B(27, 2) = -1.7424871230634003E-10
        B(28, 0) = 21
        B(28, 1) = -29
        B(28, 2) = -6.876213129553101E-19
        B(29, 0) = 23
        B(29, 1) = -31
        B(29, 2) = 1.4478307828521E-20
        B(30, 0) = 29
        B(30, 1) = -38
        B(30, 2) = 2.6335781662795E-23
        B(31, 0) = 30
        B(31, 1) = -39
        B(31, 2) = -1.1947622640071E-23
        B(32, 0) = 31
        B(32, 1) = -40
        B(32, 2) = 1.8228094581404E-24
        B(33, 0) = 32
        B(33, 1) = -41
        B(33, 2) = -9.3537087292458E-26

        Increm = 0
        For i = 0 To 33
            Increm = -(461.526 * TK / 16530000) * B(i, 2) * B(i, 0) * ((7.1 - P / 16530000) ^ (B(i, 0) - 1)) * ((1386 / TK - 1.222) ^ B(i, 1)) + Increm
        Next
        ' Increm feeds only fi(1), whose derivative DfiDf(1) is 0, so it shifts the result without
        ' changing the Newton steps.
        Increm = Increm * 18.01528


        ' These coefficients depend only on TK, so they are computed once, before the iteration.
        dddroS = 31.831763 - 719.51195 / TK - 6538137 / TK ^ 2 + 1592982800 / TK ^ 3 - 255888420000 / TK ^ 4 + 22300382000000 / TK ^ 5 - 8.279346500000001E+14 / TK ^ 6
        dddroE = 1297.5378 + 46021.328 / TK + 40813154 / TK ^ 2 - 3202391000 / TK ^ 3 + 229647850000 / TK ^ 4 - 5368346700000 / TK ^ 5 - 211839150000000 / TK ^ 6

        dadv = -4965.8164 + 18191886 / TK - 29201399505.8 / TK ^ 2 + 27032989000000 / TK ^ 3 - 16045262000000000 / TK ^ 4 + 6.3750397E+18 / TK ^ 5 - 1.7206027E+21 / TK ^ 6 + 3.1222306000000004E+23 / TK ^ 7 - 3.6643847E+25 / TK ^ 8 + 2.5256562E+27 / TK ^ 9 - 7.929348E+28 / TK ^ 10
        klinab = -((10 ^ 6) * Math.Exp(-6.566276606 + 0.3894679516 * TK - 0.0034281020537 * TK ^ 2 + 0.00001333924918 * TK ^ 3 - 0.00000002726404078 * TK ^ 4 + 0.000000000028393691360 * TK ^ 5 - 0.000000000000011891143300 * TK ^ 6))

        betaas = 32.366097 - 14113.8 / TK - 1244535 / TK ^ 2 - 2348789000 / TK ^ 4

        bklina = 482.737 + 105678 / TK - 65639400 / TK ^ 2 + 29444200000 / TK ^ 3 - 3193170000000 / TK ^ 4
        betam = -1000000 * Math.Exp(-10.72887 + 3478.04 / TK - 383383 / TK ^ 2 + 33406000 / TK ^ 3)

        ' Newton iteration on delta_v starting just below 1: Summa sums fi(0..15), DSumma sums
        ' their derivatives, and each pass subtracts Summa/DSumma.
        delta_v = 0.99999999
        Summa = 0
        DSumma = 0
        ComptCase = 0
        Do
            ' fi(0) ties delta_v to P and Ps and is left out of the returned sum; if delta_v
            ' reaches 1, its log argument is 0.
            fi(0) = -Math.Log((P - delta_v * P) / Ps)
            fi(1) = ((1 + Delta * Ps) * (P - Ps) - Delta * (P ^ 2 - Ps ^ 2) / 2) / (8314.4 * TK) * Increm
            fi(2) = Math.Log(1 - vapor * delta_v * P)
            fi(3) = delta_v ^ 2 * P / (8314.4 * TK) * dddroS / 1000
            fi(4) = -(2 * delta_v ^ 2 * P / (8314.4 * TK)) * betaas / 1000
            fi(5) = -((P - Ps - delta_v ^ 2 * P) / (8314.4 * TK)) * dadv / 1000
            fi(6) = delta_v ^ 3 * P ^ 2 / (8314.4 * TK) ^ 2 * dddroE / 1000000
            fi(7) = 3 * delta_v ^ 2 * (1 - 2 * delta_v) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * bklina / 1000000
            fi(8) = -(3 * delta_v ^ 2 * (1 - delta_v) * P ^ 2 / (8314.4 * TK) ^ 2) * betam / 1000000
            fi(9) = -(((1 + 2 * delta_v) * (1 - delta_v) ^ 2 * P ^ 2 - Ps ^ 2) / (2 * (8314.4 * TK) ^ 2)) * klinab / 1000000
            fi(10) = -(delta_v ^ 2 * (1 - 3 * delta_v) * (1 - delta_v) * P ^ 2 / (8314.4 * TK) ^ 2) * dddroS * dadv / 1000000
            fi(11) = -(2 * delta_v ^ 3 * (2 - 3 * delta_v) * P ^ 2 / (8314.4 * TK) ^ 2) * dddroS * betaas / 1000000
            fi(12) = 6 * delta_v ^ 2 * (1 - delta_v) ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * dadv * betaas / 1000000
            fi(13) = -(3 * delta_v ^ 4 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * dddroS ^ 2 / 1000000
            fi(14) = -(2 * delta_v ^ 2 * (1 - delta_v) * (1 - 3 * delta_v) * P ^ 2 / (8314.4 * TK) ^ 2) * betaas ^ 2 / 1000000
            fi(15) = -((Ps ^ 2 - (1 + 3 * delta_v) * (1 - delta_v) ^ 3 * P ^ 2) / (2 * (8314.4 * TK) ^ 2)) * dadv ^ 2 / 1000000
            DfiDf(0) = P / Ps / ((P - delta_v * P) / Ps)
            DfiDf(1) = 0
            DfiDf(2) = -(vapor * P) / (1 - vapor * delta_v * P)
            DfiDf(3) = 2 * delta_v * P / (8314.4 * TK) * dddroS / 1000
            DfiDf(4) = -(4 * delta_v * P / (8314.4 * TK)) * betaas / 1000
            DfiDf(5) = 2 * delta_v * P / (8314.4 * TK) ^ 2 * dadv / 1000
            DfiDf(6) = 3 * delta_v ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * dddroE / 1000000
            DfiDf(7) = (6 * delta_v - 18 * delta_v ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * bklina / 1000000
            DfiDf(8) = -((6 * delta_v - 9 * delta_v ^ 2) * P ^ 2 / (8314.4 * TK) ^ 2) * betam / 1000000
            DfiDf(9) = -((6 * delta_v + 6 * delta_v ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * klinab / 1000000
            DfiDf(10) = -((2 * delta_v - 12 * delta_v ^ 2 + 12 * delta_v ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * dddroS * dadv / 1000000
            DfiDf(11) = -((12 * delta_v ^ 2 - 24 * delta_v ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * dddroS * betaas / 1000000
            DfiDf(12) = (12 * delta_v - 36 * delta_v ^ 2 + 24 * delta_v ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2 * dadv * betaas / 1000000
            DfiDf(13) = -(12 * delta_v ^ 3 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * dddroS ^ 2 / 1000000
            DfiDf(14) = -((4 * delta_v - 24 * delta_v ^ 2 + 24 * delta_v ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * betaas ^ 2 / 1000000
            DfiDf(15) = (-1 - 18 * delta_v + 24 * delta_v ^ 2 - 12 * delta_v ^ 3) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * dadv ^ 2 / 1000000

            For i = 0 To 15
                Summa = fi(i) + Summa
                DSumma = DfiDf(i) + DSumma
            Next
            ' On exit here, fi matches the current delta_v. When the pass limit ends the loop
            ' after 101 passes, fi belongs to the delta_v before the last update.
            If Summa / DSumma < 0.000000001 Then Exit Do
            delta_v = delta_v - (Summa / DSumma)
            Summa = 0
            DSumma = 0
            ComptCase += 1
        Loop While ComptCase <= 100
        ' Only fi(1) to fi(15) are summed, so when all of them are 0 the factor is exactly 1.
        Summa = 0
        For i = 1 To 15
            Summa = fi(i) + Summa
        Next i
        f = Math.Exp(Summa)
    End Function
End Class
