''' <summary>
''' One plate-exchanger selection, for every plate type except the Milazo products: set the input
''' properties, call Calculs, then read the results from the same properties. Temperatures are in
''' °C, RH in %, flows in cfm (standard, or actual at the site when FlagStd is False; a non-zero
''' Elevation sets FlagStd False), static pressures in Pa and the sizes height, sides, sidee and
''' spacing in mm. RH1 and RH3 stay in %. Err and ErrMsg report inputs out of range.
''' </summary>
Public Class ClsPlate
    Private Cls As New clsConvertion

    ''' <summary>
    ''' Air properties for the channel flow: specific heat of dry air (J/kg K), viscosity (Pa s),
    ''' conductivity (W/m K), Prandtl and Lewis numbers.
    ''' </summary>
    Private Const CpAir As Double = 1006
    Private Const MuAir As Double = 0.0000181
    Private Const KAir As Double = 0.0259
    Private Const PrAir As Double = 0.71
    Private Const LeAir As Double = 0.85
    ''' <summary>
    ''' Highest air velocity between the plates, in m/s (1000 fpm).
    ''' </summary>
    Private Const VelMax As Double = 5.1

    ''' <summary>
    ''' Set from the UL check box: the UL-listed build of the PHE500. It changes the model name.
    ''' </summary>
    Public varUL As Boolean
    ''' <summary>
    ''' Set from the horizontal-plates check box. It changes the model name.
    ''' </summary>
    Public varPLHorizontal As Boolean

    Private varPlateType As Integer
    Private varFlagStd As Boolean
    Private varElevation As Double
    Private varT1C As Double
    Private varT3C As Double
    Private varcfms As Double
    Private varcfme As Double
    Private varSP1 As Double
    Private varSP3 As Double
    Private varRH1 As Double
    Private varRH3 As Double
    Private varsides As Double
    Private varsidee As Double
    Private varspacing As Double
    Private varheight As Double

    Private varT2C As Double
    Private varT4C As Double
    Private varRH2 As Double
    Private varRH4 As Double
    Private varW1 As Double
    Private varW2 As Double
    Private varW3 As Double
    Private varW4 As Double
    Private varE1 As Double
    Private varE2 As Double
    Private varE3 As Double
    Private varE4 As Double
    Private varSEffec As Double
    Private varLEffec As Double
    Private varTEffec As Double
    Private varqS As Double
    Private varqL As Double
    Private varqT As Double
    Private varAPDs As Double
    Private varAPDe As Double
    Private varfvels As Double
    Private varfvele As Double
    Private varWeight As Double
    Private varCond As Double
    Private varFlagFrost As Boolean
    Private varEATR As Double
    Private varOACF As Double
    'Messages
    Private varErr As Boolean = False
    Private varErrMsg As String = ""
    Private varModel As String = ""

    ''' <summary>
    ''' Build of the selected type, set by InitType. Side and spacing lists are the sizes the
    ''' selection tab offers for the type, in inches (MiniTabs.DefaultValues.vb).
    ''' </summary>
    Private TypeName As String
    Private TypeOffered As Boolean
    Private SideList() As Double
    Private SpacingList() As Double
    Private Counterflow As Boolean
    Private Cores As Integer
    Private Thick As Double ' plate thickness, m
    Private KPlate As Double ' plate conductivity, W/m K
    Private KMem As Double ' moisture conductance of the plate, kg/m² s; 0 for a sensible core
    Private PlateMass As Double ' kg/m² of plate, spacers included

    Public Property PlateType() As Integer
        Get
            Return varPlateType
        End Get
        Set(value As Integer)
            varPlateType = value
        End Set
    End Property

    Public Property FlagStd() As Boolean
        Get
            Return varFlagStd
        End Get
        Set(value As Boolean)
            varFlagStd = value
        End Set
    End Property

    Public Property Elevation() As Double
        Get
            Return varElevation
        End Get
        Set(value As Double)
            varElevation = value
        End Set
    End Property

    Public Property T1C() As Double
        Get
            Return varT1C
        End Get
        Set(value As Double)
            varT1C = value
        End Set
    End Property

    Public Property T3C() As Double
        Get
            Return varT3C
        End Get
        Set(value As Double)
            varT3C = value
        End Set
    End Property

    Public Property cfms() As Double
        Get
            Return varcfms
        End Get
        Set(value As Double)
            varcfms = value
        End Set
    End Property

    Public Property cfme() As Double
        Get
            Return varcfme
        End Get
        Set(value As Double)
            varcfme = value
        End Set
    End Property

    Public Property SP1() As Double
        Get
            Return varSP1
        End Get
        Set(value As Double)
            varSP1 = value
        End Set
    End Property

    Public Property SP3() As Double
        Get
            Return varSP3
        End Get
        Set(value As Double)
            varSP3 = value
        End Set
    End Property

    Public Property RH1() As Double
        Get
            Return varRH1
        End Get
        Set(value As Double)
            varRH1 = value
        End Set
    End Property

    Public Property RH3() As Double
        Get
            Return varRH3
        End Get
        Set(value As Double)
            varRH3 = value
        End Set
    End Property

    Public Property sides() As Double
        Get
            Return varsides
        End Get
        Set(value As Double)
            varsides = value
        End Set
    End Property

    Public Property sidee() As Double
        Get
            Return varsidee
        End Get
        Set(value As Double)
            varsidee = value
        End Set
    End Property

    Public Property spacing() As Double
        Get
            Return varspacing
        End Get
        Set(value As Double)
            varspacing = value
        End Set
    End Property

    Public Property height() As Double
        Get
            Return varheight
        End Get
        Set(value As Double)
            varheight = value
        End Set
    End Property

    Public Property T2C() As Double
        Get
            Return varT2C
        End Get
        Set(value As Double)
            varT2C = value
        End Set
    End Property

    Public Property T4C() As Double
        Get
            Return varT4C
        End Get
        Set(value As Double)
            varT4C = value
        End Set
    End Property

    Public Property RH2() As Double
        Get
            Return varRH2
        End Get
        Set(value As Double)
            varRH2 = value
        End Set
    End Property

    Public Property RH4() As Double
        Get
            Return varRH4
        End Get
        Set(value As Double)
            varRH4 = value
        End Set
    End Property

    Public Property W1() As Double
        Get
            Return varW1
        End Get
        Set(value As Double)
            varW1 = value
        End Set
    End Property

    Public Property W2() As Double
        Get
            Return varW2
        End Get
        Set(value As Double)
            varW2 = value
        End Set
    End Property

    Public Property W3() As Double
        Get
            Return varW3
        End Get
        Set(value As Double)
            varW3 = value
        End Set
    End Property

    Public Property W4() As Double
        Get
            Return varW4
        End Get
        Set(value As Double)
            varW4 = value
        End Set
    End Property

    Public Property E1() As Double
        Get
            Return varE1
        End Get
        Set(value As Double)
            varE1 = value
        End Set
    End Property

    Public Property E2() As Double
        Get
            Return varE2
        End Get
        Set(value As Double)
            varE2 = value
        End Set
    End Property

    Public Property E3() As Double
        Get
            Return varE3
        End Get
        Set(value As Double)
            varE3 = value
        End Set
    End Property

    Public Property E4() As Double
        Get
            Return varE4
        End Get
        Set(value As Double)
            varE4 = value
        End Set
    End Property

    Public Property SEffec() As Double
        Get
            Return varSEffec
        End Get
        Set(value As Double)
            varSEffec = value
        End Set
    End Property

    Public Property LEffec() As Double
        Get
            Return varLEffec
        End Get
        Set(value As Double)
            varLEffec = value
        End Set
    End Property

    Public Property TEffec() As Double
        Get
            Return varTEffec
        End Get
        Set(value As Double)
            varTEffec = value
        End Set
    End Property

    Public Property qS() As Double
        Get
            Return varqS
        End Get
        Set(value As Double)
            varqS = value
        End Set
    End Property

    Public Property qL() As Double
        Get
            Return varqL
        End Get
        Set(value As Double)
            varqL = value
        End Set
    End Property

    Public Property qT() As Double
        Get
            Return varqT
        End Get
        Set(value As Double)
            varqT = value
        End Set
    End Property

    Public Property APDs() As Double
        Get
            Return varAPDs
        End Get
        Set(value As Double)
            varAPDs = value
        End Set
    End Property

    Public Property APDe() As Double
        Get
            Return varAPDe
        End Get
        Set(value As Double)
            varAPDe = value
        End Set
    End Property

    Public Property fvels() As Double
        Get
            Return varfvels
        End Get
        Set(value As Double)
            varfvels = value
        End Set
    End Property

    Public Property fvele() As Double
        Get
            Return varfvele
        End Get
        Set(value As Double)
            varfvele = value
        End Set
    End Property

    Public Property Weight() As Double
        Get
            Return varWeight
        End Get
        Set(value As Double)
            varWeight = value
        End Set
    End Property

    ''' <summary>
    ''' Condensate in kg/s (l/s).
    ''' </summary>
    Public Property Cond() As Double
        Get
            Return varCond
        End Get
        Set(value As Double)
            varCond = value
        End Set
    End Property

    Public Property FlagFrost() As Boolean
        Get
            Return varFlagFrost
        End Get
        Set(value As Boolean)
            varFlagFrost = value
        End Set
    End Property

    Public Property EATR() As Double
        Get
            Return varEATR
        End Get
        Set(value As Double)
            varEATR = value
        End Set
    End Property

    Public Property OACF() As Double
        Get
            Return varOACF
        End Get
        Set(value As Double)
            varOACF = value
        End Set
    End Property

    Public Property Err() As Boolean
        Get
            Return varErr
        End Get
        Set(value As Boolean)
            varErr = value
        End Set
    End Property

    Public Property ErrMsg() As String
        Get
            Return varErrMsg
        End Get
        Set(value As String)
            varErrMsg = value
        End Set
    End Property

    Public Property Model() As String
        Get
            Return varModel
        End Get
        Set(value As String)
            varModel = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the build of the selected type. Sensible cores have aluminium plates; enthalpy cores
    ''' have membrane plates that pass water vapour; the SAM hybrid passes less. ICCO1 is the only
    ''' counterflow core and comes in one size, 12 in: its spacing box holds that 12 in, so its
    ''' plate gap is its own (0.09 in). A SAM side reads "2" and the core side (224 is two cores of
    ''' 24 in side by side); the report gives the side of one core (MainForm.ReportParams.vb), so
    ''' both forms are taken. Types 3 and 7 (Milazo) are calculated by prjClsMilazo.
    ''' </summary>
    Private Sub InitType()
        TypeOffered = True
        Counterflow = False
        Cores = 1
        ' Membrane plates: 0.1 mm thick, 0.2 W/m K.
        Thick = 0.0001
        KPlate = 0.2
        KMem = 0.02
        PlateMass = 0.16
        Select Case varPlateType
            Case 0
                TypeName = "ICS1"
                SideList = {12}
                SpacingList = {0.08, 0.11}
            Case 1
                TypeName = "ICE2"
                SideList = {12, 10.9, 13.5}
                SpacingList = {0.09, 0.11, 0.08, 0.1}
            Case 2
                TypeName = "ICCO1"
                SideList = {12}
                SpacingList = {12}
                Counterflow = True
            Case 4
                TypeName = IIf(varUL, "PHE500UL", "PHE500")
                SideList = {10, 12, 23}
                SpacingList = {0.11, 0.1, 0.12}
            Case 5
                TypeName = "IPE5"
                SideList = {17, 19, 24, 25, 34, 40, 48, 50}
                SpacingList = {0.1, 0.14, 0.16}
            Case 6
                TypeName = "SAM"
                SideList = {224, 227, 234, 240, 24, 27, 34, 40}
                SpacingList = {0.1, 0.12}
                Cores = 2
                KMem = 0.008
                PlateMass = 0.3
            Case 8, 10
                TypeName = IIf(varPlateType = 8, "IPE6", "IPE6-PM")
                SideList = {24, 27, 34, 40, 48, 55, 67, 79}
                SpacingList = {0.1, 0.12, 0.15, 0.16, 0.18}
            Case 9
                TypeName = "IPE6-IP"
                SideList = {24, 27, 34, 40, 48, 55, 67, 79}
                SpacingList = {0.1, 0.12, 0.16, 0.18}
            Case Else
                TypeName = "PL" & varPlateType
                SideList = {}
                SpacingList = {}
                TypeOffered = False
        End Select
        If varPlateType = 0 Or varPlateType = 4 Then
            ' Aluminium plates: 0.15 mm, 200 W/m K, no moisture through the plate.
            Thick = 0.00015
            KPlate = 200
            KMem = 0
            PlateMass = 0.405
        End If
    End Sub

    ''' <summary>
    ''' Type, height, supply side x exhaust side and spacing, in inches.
    ''' </summary>
    Private Sub MakeModelNo()
        varModel = TypeName & "-" & Math.Round(varheight / 25.4, 1) & "H-" & Math.Round(varsides / 25.4, 2) & "x" & Math.Round(varsidee / 25.4, 2) & "-" & Math.Round(varspacing / 25.4, 3) & IIf(varPLHorizontal, "-H", "")
    End Sub

    ''' <summary>
    ''' Moist-air states at the site pressure, then the sensible transfer by ε-NTU (cross-flow,
    ''' or counterflow for ICCO1) from the plate area, the channel coefficients and the airflows;
    ''' the moisture through the plate by the same method for enthalpy and hybrid cores, or the
    ''' condensation on the warm side of a sensible core. An input check that fails stops the
    ''' calculation; a velocity too high is reported with the results. Model is set first.
    ''' </summary>
    Public Sub Calculs()
        Dim Pref, Pk As Double
        Dim rho1, rho3, ms, mex, mmin As Double
        Dim SideS, SideE, Gap, Pitch, H As Double
        Dim Ng, A, Afs, Afe, Dh As Double
        Dim AlphaS, AlphaE, cps, cpe, Cs, Ce, Cmin, UA, Q As Double
        Dim UAm, Mw, Wsat, T3Dew As Double
        Dim TcOut, ThOut, WhOut As Double

        varErr = False
        varErrMsg = ""
        varFlagFrost = False
        varCond = 0
        varEATR = 0
        varOACF = 1

        InitType()
        MakeModelNo()

        If Not TypeOffered Then
            varErrMsg = "This plate type is not calculated here."
            varErr = True
            Exit Sub
        End If
        If varT1C < -40 Or varT3C < -40 Then
            varErrMsg = "Air temperature is too low."
            varErrMsg &= vbNewLine & "Minimum of -40C (-40F)."
            varErr = True
        End If
        If varT1C > 50 Or varT3C > 50 Then
            varErrMsg = "Air temperature is too high."
            varErrMsg &= vbNewLine & "Maximum of 50C (122F)."
            varErr = True
        End If
        If varRH1 < 0 Or varRH3 < 0 Then
            varErrMsg = "Air humidity is too low."
            varErr = True
        End If
        If varRH1 > 100 Or varRH3 > 100 Then
            varErrMsg = "Air humidity is too high."
            varErr = True
        End If
        If varcfms <= 0 Or varcfme <= 0 Then
            varErrMsg = "Air flows must be higher than 0."
            varErr = True
        End If
        If Not Offered(varsides) Or Not Offered(varsidee) Then
            varErrMsg = "This plate side is not offered"
            varErrMsg &= vbNewLine & "for the " & TypeName & " core."
            varErr = True
        End If
        If Not Offered(varspacing, SpacingList) Then
            varErrMsg = "This plate spacing is not offered"
            varErrMsg &= vbNewLine & "for the " & TypeName & " core."
            varErr = True
        End If

        'Dimensions physiques (m)
        SideS = CoreSide(varsides) / 1000
        SideE = CoreSide(varsidee) / 1000
        Gap = IIf(Counterflow, 0.09 * 25.4, varspacing) / 1000
        Pitch = Gap + Thick
        H = varheight / 1000
        ' Gaps in the stack alternate supply and exhaust. Supply enters across sides and runs along
        ' sidee; exhaust enters across sidee and runs along sides.
        Ng = Math.Floor(H / Pitch)
        If Ng < 2 Then
            varErrMsg = "Plate height is too small."
            varErr = True
        End If
        If varErr Then Exit Sub

        A = (Ng - 1) * SideS * SideE * Cores
        Afs = Ng / 2 * Gap * SideS * Cores
        Afe = Ng / 2 * Gap * SideE * Cores
        Dh = 2 * Gap

        ' Any non-zero elevation forces the site-pressure path, as in the other calculations.
        If varElevation > 0 Or varElevation < 0 Then varFlagStd = False
        If varFlagStd Then
            Pref = 101325
        Else
            Pref = 101325 * (1 - (0.0000225577 * varElevation)) ^ 5.2559
        End If
        Pk = Pref / 1000
        rho1 = Pref / (287.055 * (varT1C + 273.15))
        rho3 = Pref / (287.055 * (varT3C + 273.15))
        ' Dry-air mass flows, kg/s: standard cfm at 1.2 kg/m³, or actual cfm at the inlet density.
        ms = varcfms * 0.02831684659 / 60 * IIf(varFlagStd, 1.2, rho1)
        mex = varcfme * 0.02831684659 / 60 * IIf(varFlagStd, 1.2, rho3)
        mmin = Math.Min(ms, mex)

        'Diag Psychrometric
        varW1 = WfromRH(varT1C, varRH1 / 100, Pk)
        varW3 = WfromRH(varT3C, varRH3 / 100, Pk)
        varE1 = Enthalpy(varT1C, varW1)
        varE3 = Enthalpy(varT3C, varW3)

        'Vitesses entre les plaques
        varfvels = ms / (rho1 * Afs)
        varfvele = mex / (rho3 * Afe)
        If varfvels > VelMax Or varfvele > VelMax Then
            varErrMsg = "Air velocities between the plates should"
            varErrMsg &= vbNewLine & "not exceed 5.1 m/s (1000 fpm)."
            varErr = True
        End If

        'Transfert sensible
        AlphaS = Alpha(varfvels, rho1, Dh, SideE)
        AlphaE = Alpha(varfvele, rho3, Dh, SideS)
        cps = CpAir + 1860 * varW1
        cpe = CpAir + 1860 * varW3
        Cs = ms * cps
        Ce = mex * cpe
        Cmin = Math.Min(Cs, Ce)
        UA = A / (1 / AlphaS + Thick / KPlate + 1 / AlphaE)
        Q = Effect(UA / Cmin, Cmin / Math.Max(Cs, Ce)) * Cmin * (varT3C - varT1C)
        varT2C = varT1C + Q / Cs
        varT4C = varT3C - Q / Ce
        varW2 = varW1
        varW4 = varW3

        If KMem > 0 Then
            ' Vapour through the plate: the two air films (mass coefficient alpha / cp Le^2/3) and
            ' the plate in series, with the humidity ratio as the driving difference.
            UAm = A / (LeAir ^ (2 / 3) * CpAir / AlphaS + 1 / KMem + LeAir ^ (2 / 3) * CpAir / AlphaE)
            Mw = Effect(UAm / mmin, mmin / Math.Max(ms, mex)) * mmin * (varW3 - varW1)
            varW2 = varW1 + Mw / ms
            varW4 = varW3 - Mw / mex
            ' An outlet above saturation leaves the excess as condensate.
            Wsat = WfromRH(varT2C, 1, Pk)
            If varW2 > Wsat Then
                varCond = varCond + ms * (varW2 - Wsat)
                varW2 = Wsat
            End If
            Wsat = WfromRH(varT4C, 1, Pk)
            If varW4 > Wsat Then
                varCond = varCond + mex * (varW4 - Wsat)
                varW4 = Wsat
            End If
        ElseIf varT1C > varT3C Then
            ' Sensible core, supply side warm (summer).
            ThOut = varT2C
            TcOut = varT4C
            If Condense(ms, varT1C, varW1, AlphaS, mex, varT3C, cpe, AlphaE, A, Pk, ThOut, WhOut, TcOut) Then
                varT2C = ThOut
                varW2 = WhOut
                varT4C = TcOut
                varCond = ms * (varW1 - varW2)
            End If
        ElseIf varT3C > varT1C Then
            ' Sensible core, exhaust side warm (winter).
            ThOut = varT4C
            TcOut = varT2C
            If Condense(mex, varT3C, varW3, AlphaE, ms, varT1C, cps, AlphaS, A, Pk, ThOut, WhOut, TcOut) Then
                varT4C = ThOut
                varW4 = WhOut
                varT2C = TcOut
                varCond = mex * (varW3 - varW4)
            End If
        End If

        varRH2 = RHfromW(varT2C, varW2, Pk)
        varRH4 = RHfromW(varT4C, varW4, Pk)
        varE2 = Enthalpy(varT2C, varW2)
        varE4 = Enthalpy(varT4C, varW4)

        'Detection du Givre: exhaust leaving below 0 C and below its own dew point.
        T3Dew = DewPoint(varW3, Pk)
        varFlagFrost = varT4C < Math.Min(0, T3Dew)

        'Pertes de Charges
        varAPDs = PressureDrop(varfvels, rho1, Dh, SideE)
        varAPDe = PressureDrop(varfvele, rho3, Dh, SideS)

        'Calcul de l'efficacité (supply side, over the smaller flow)
        varSEffec = IIf(varT3C = varT1C, 0, ms * (varT2C - varT1C) / (mmin * (varT3C - varT1C)) * 100)
        varLEffec = IIf(varW3 = varW1, 0, ms * (varW2 - varW1) / (mmin * (varW3 - varW1)) * 100)
        varTEffec = IIf(varE3 = varE1, 0, ms * (varE2 - varE1) / (mmin * (varE3 - varE1)) * 100)
        varqS = ms * 1000 * (varT2C - varT1C) * 1.006 'Sensible
        varqL = ms * 1000 * 2468 * (varW2 - varW1) 'Latent
        varqT = Math.Abs(varqS) + Math.Abs(varqL) 'Total

        'Poids: plates, four corner angles (0.9 kg/m) and two end plates (4 kg/m²) per core.
        varWeight = Cores * ((Ng + 1) * SideS * SideE * PlateMass + 4 * H * 0.9 + 2 * SideS * SideE * 4)
    End Sub

    ''' <summary>
    ''' Wet-surface method for a sensible core when the warm stream leaves (dry) below its dew
    ''' point: enthalpy drives the warm side, the cold stream counts as ṁ cp / cs with cs the
    ''' slope of the saturation enthalpy between the cold inlet and the dew point. Returns True,
    ''' with the warm outlet temperature and humidity and the cold outlet temperature, when the wet
    ''' transfer is larger than the dry one; otherwise the dry result stands.
    ''' </summary>
    Private Function Condense(ByVal mh As Double, ByVal Th As Double, ByVal Wh As Double, ByVal ah As Double, ByVal mc As Double, ByVal Tc As Double, ByVal cpc As Double, ByVal ac As Double, ByVal A As Double, ByVal Pk As Double, ByRef ThOut As Double, ByRef WhOut As Double, ByRef TcOut As Double) As Boolean
        Dim TDew, hIn, hOut, cs, cph, Cw, Cd, CminW, Qw, NTUo, hsEff, TsEff, Wsat As Double

        TDew = DewPoint(Wh, Pk)
        If ThOut >= TDew Or TDew <= Tc Then Return False
        hIn = Enthalpy(Th, Wh) * 1000
        cs = (HSat(TDew, Pk) - HSat(Tc, Pk)) * 1000 / (TDew - Tc)
        cph = CpAir + 1860 * Wh
        Cw = mh
        Cd = mc * cpc / cs
        CminW = Math.Min(Cw, Cd)
        Qw = Effect(A / (cph / ah + cs * (Thick / KPlate + 1 / ac)) / CminW, CminW / Math.Max(Cw, Cd)) * CminW * (hIn - HSat(Tc, Pk) * 1000)
        If Qw <= mc * cpc * (TcOut - Tc) Then Return False

        hOut = hIn - Qw / mh
        ' The warm air leaves as a mix of air that touched the wet surface (at its mean state)
        ' and air that did not.
        NTUo = ah * A / (mh * cph)
        hsEff = hIn - (hIn - hOut) / (1 - Math.Exp(-NTUo))
        TsEff = TSat(hsEff / 1000, Pk)
        ThOut = TsEff + (Th - TsEff) * Math.Exp(-NTUo)
        WhOut = (hOut / 1000 - 1.006 * ThOut) / (2501 + 1.805 * ThOut)
        Wsat = WfromRH(ThOut, 1, Pk)
        If WhOut > Wsat Then WhOut = Wsat
        If WhOut > Wh Then WhOut = Wh
        TcOut = Tc + Qw / (mc * cpc)
        Return True
    End Function

    ''' <summary>
    ''' ε from NTU and the capacity ratio: counterflow for ICCO1, otherwise cross-flow with both
    ''' streams unmixed.
    ''' </summary>
    Private Function Effect(ByVal NTU As Double, ByVal Cr As Double) As Double
        If Counterflow Then
            If Cr > 0.9999 Then Return NTU / (1 + NTU)
            Return (1 - Math.Exp(-NTU * (1 - Cr))) / (1 - Cr * Math.Exp(-NTU * (1 - Cr)))
        End If
        Return 1 - Math.Exp(NTU ^ 0.22 / Cr * (Math.Exp(-Cr * NTU ^ 0.78) - 1))
    End Function

    ''' <summary>
    ''' Film coefficient (W/m² K) in a channel between parallel plates: laminar with the
    ''' thermal entry length, Gnielinski above Re 2300.
    ''' </summary>
    Private Function Alpha(ByVal V As Double, ByVal rho As Double, ByVal Dh As Double, ByVal L As Double) As Double
        Dim Re, Gz, Nu, fr As Double
        Re = rho * V * Dh / MuAir
        Gz = Dh / L * Re * PrAir
        Nu = 7.54 + 0.03 * Gz / (1 + 0.016 * Gz ^ (2 / 3))
        If Re > 2300 Then
            fr = (0.79 * Math.Log(Re) - 1.64) ^ -2
            Nu = Math.Max(Nu, (fr / 8) * (Re - 1000) * PrAir / (1 + 12.7 * (fr / 8) ^ 0.5 * (PrAir ^ (2 / 3) - 1)))
        End If
        Return Nu * KAir / Dh
    End Function

    ''' <summary>
    ''' Channel friction (96/Re laminar, Blasius above Re 2300) plus 1.5 velocity heads for the
    ''' entry and the exit, in Pa.
    ''' </summary>
    Private Function PressureDrop(ByVal V As Double, ByVal rho As Double, ByVal Dh As Double, ByVal L As Double) As Double
        Dim Re, fD As Double
        Re = rho * V * Dh / MuAir
        fD = 96 / Re
        If Re > 2300 Then fD = Math.Max(fD, 0.316 * Re ^ -0.25)
        Return (fD * L / Dh + 1.5) * rho * V ^ 2 / 2
    End Function

    ''' <summary>
    ''' A size (mm) matches a listed size (in) within 0.002 in; the lists hold mm from two
    ''' different inch conversions.
    ''' </summary>
    Private Function Offered(ByVal mm As Double, Optional ByVal List() As Double = Nothing) As Boolean
        If List Is Nothing Then List = SideList
        For Each v As Double In List
            If Math.Abs(mm / 25.4 - v) < 0.002 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Side of one core in mm: a SAM side above 200 in is "2" followed by the core side.
    ''' </summary>
    Private Function CoreSide(ByVal mm As Double) As Double
        If varPlateType = 6 And mm / 25.4 > 200 Then Return mm - 200 * 25.4
        Return mm
    End Function

    'Calcul de la Valeur Enthalpy de l'Air Humide / Temperature Seche (kJ/kg air sec)
    Private Function Enthalpy(ByVal TC As Double, ByVal W As Double) As Double
        Return 1.006 * TC + W * (2501 + 1.805 * TC)
    End Function

    ''' <summary>
    ''' Humidity ratio from RH (0..1) with the saturation pressure of clsConvertion; Pk in kPa.
    ''' </summary>
    Private Function WfromRH(ByVal TC As Double, ByVal RH As Double, ByVal Pk As Double) As Double
        Return Cls.WP(RH * Cls.PSATURATION(TC), Pk)
    End Function

    ''' <summary>
    ''' RH in % from the humidity ratio; Pk in kPa.
    ''' </summary>
    Private Function RHfromW(ByVal TC As Double, ByVal W As Double, ByVal Pk As Double) As Double
        Return W * Pk / (0.62198 + W) / Cls.PSATURATION(TC) * 100
    End Function

    Private Function HSat(ByVal TC As Double, ByVal Pk As Double) As Double
        Return Enthalpy(TC, WfromRH(TC, 1, Pk))
    End Function

    ''' <summary>
    ''' Dew point (°C) of air of humidity ratio W, by bisection on the saturation pressure.
    ''' </summary>
    Private Function DewPoint(ByVal W As Double, ByVal Pk As Double) As Double
        Dim Pw, Tlow, Thigh, Tm As Double
        Pw = W * Pk / (0.62198 + W)
        Tlow = -100
        Thigh = 100
        Do While Thigh - Tlow > 0.0001
            Tm = (Tlow + Thigh) / 2
            If Cls.PSATURATION(Tm) > Pw Then Thigh = Tm Else Tlow = Tm
        Loop
        Return (Tlow + Thigh) / 2
    End Function

    ''' <summary>
    ''' Temperature (°C) of saturated air of enthalpy h (kJ/kg), by bisection.
    ''' </summary>
    Private Function TSat(ByVal h As Double, ByVal Pk As Double) As Double
        Dim Tlow, Thigh, Tm As Double
        Tlow = -100
        Thigh = 90
        Do While Thigh - Tlow > 0.0001
            Tm = (Tlow + Thigh) / 2
            If HSat(Tm, Pk) > h Then Thigh = Tm Else Tlow = Tm
        Loop
        Return (Tlow + Thigh) / 2
    End Function

    ''' <summary>
    ''' Wet bulb (°C) at the site pressure given by FlagStd and Elevation.
    ''' </summary>
    Public Function Wetbulb(ByVal TC As Double, ByVal W As Double) As Double
        Dim PArim As Double
        If FlagStd Then
            PArim = 101325
        Else
            PArim = 101325 * (1 - (0.0000225577 * Elevation)) ^ 5.2559
        End If
        Return Cls.WetBulb(-100, TC, TC, W, PArim / 1000)
    End Function

End Class
