' Rates an air-to-air heat pipe between two streams: one enters at T1C with flow cfms and leaves
' at T2C, the other enters at T3C with flow cfme and leaves at T4C. A caller sets the input
' properties on an instance, calls Calculs, then reads the outputs and the Err/ErrMsg pair from
' the same instance, because every result lives in the class fields. Calculs validates the inputs
' and derives face areas and velocities. It gets percent effectivenesses from the Effec
' correlation through Effectiveness, then finds the leaving air states with the psychrometric
' helpers (Ps, f, WfromRH, RelativeHumidity, DewPoint, Enthalpy). When a stream cools to its dew
' point, T4Cond or T2Cond iterate on the flow ratio, with TDHC locating the saturated leaving
' temperature; pressure drop, weight, loads and the model string come last.
Imports System.Math
Public Class ClsHeatPipe
    ''' <summary>
    ''' Supplies the MMtoIN and CtoF calls used for the model string, the weight and the Fahrenheit
    ''' load terms.
    ''' </summary>
    Private Cls As New clsConvertion
    ''' <summary>
    ''' Correction tables filled by InitFacteurs, indexed first by Ip (0 to 3 for 5, 7, 9 and 11
    ''' fpi); CorWeight's second index is CInt of the row count 1 to 8, and its column 0 is never
    ''' filled so it stays 0.
    ''' </summary>
    Dim CorFinG(3), CorCoatingG(3), CorCondG(3), CorWeight(3, 8) As Double
    Private LTotalIn As Double
    Private Msg(10) As String
    ''' <summary>
    ''' RDE is the flow ratio handed to Effec, at least 1 and capped at 6; SEffecs and SEffece are
    ''' the percent effectivenesses of the T1 and T3 streams, written by Effectiveness and read by
    ''' Calculs, T4Cond and T2Cond.
    ''' </summary>
    Private RDE, SEffecs, SEffece As Double
    Private varFlagStd As Boolean
    Private varElevation As Double
    Private varT1C As Double
    Private varT3C As Double
    Private varcfms As Double
    Private varcfme As Double
    Private varUshaped As Boolean
    Private varTubeFace As Integer
    Private varlength As Double
    Private varDistCoil As Double
    Private varRow As Double
    Private varfpi As Integer
    Private varSP1 As Double
    Private varSP3 As Double
    Private varSym As Boolean
    Private varCoatingES As Boolean
    Private varCoatingSS As Boolean
    Private VarCoatingStainless As Boolean
    Private varRH1 As Double
    Private varRH3 As Double
    Private varParallel As Boolean
    Private varTiltAngle As Integer
    Private varDP As Boolean
    Private varVert As Boolean
    ''' <summary>
    ''' Calculs sets this to True before any work, so through Calculs Effec always receives -1 (the
    ''' Double value of True) and MakeModelNo always takes the first refrigerant suffix.
    ''' </summary>
    Private Refrigerant As Boolean
    Private varfvels As Double
    Private varfvele As Double
    Private varSEffec As Double
    Private varLEffec As Double
    Private varTEffec As Double
    Private varT2C As Double
    Private varT4C As Double
    Private varRH2 As Double
    Private varRH4 As Double
    Private varE1 As Double
    Private varE2 As Double
    Private varE3 As Double
    Private varE4 As Double
    Private varCond As Double
    Private varAPDs As Double
    Private varAPDe As Double
    Private varqS As Double
    Private varqL As Double
    Private varqT As Double
    Private varWeight As Double
    Private varFlagFrost As Boolean
    Private varqScoil As Double
    Private varqLcoil As Double
    Private varqTcoil As Double
    Private varlengths As Double
    Private varlengthe As Double
    Private varW1 As Double
    Private varW2 As Double
    Private varW3 As Double
    Private varW4 As Double
    Private varEATR As Double
    Private varOACF As Double
    'Messages
    Private varErr As Boolean = False
    Private varErrMsg As String = ""
    Private varModel As String = ""

    ''' <summary>
    ''' Major and minor assembly version with a two-digit minor, so version 3.7 becomes "3.07".
    ''' </summary>
    Private VarDLLVersion As String = String.Format("{0}.{1:00}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

    ''' <summary>
    ''' When True, densities are taken as 1.2 kg/m³ at 101325 Pa; Calculs turns it off for any
    ''' non-zero Elevation.
    ''' </summary>
    Public Property FlagStd() As Boolean
        Get
            Return varFlagStd
        End Get
        Set(value As Boolean)
            varFlagStd = value
        End Set
    End Property

    ''' <summary>
    ''' Altitude in metres for the standard-atmosphere pressure in Calculs and Wetbulb; read only
    ''' when FlagStd is False.
    ''' </summary>
    Public Property Elevation() As Double
        Get
            Return varElevation
        End Get
        Set(value As Double)
            varElevation = value
        End Set
    End Property

    ''' <summary>
    ''' Inlet temperature in °C of the cfms stream; Calculs flags values outside -40 to 65.
    ''' </summary>
    Public Property T1C() As Double
        Get
            Return varT1C
        End Get
        Set(value As Double)
            varT1C = value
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

    ''' <summary>
    ''' Calculs overwrites this with cfms when Ushaped is True.
    ''' </summary>
    Public Property cfme() As Double
        Get
            Return varcfme
        End Get
        Set(value As Double)
            varcfme = value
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

    Public Property Ushaped() As Boolean
        Get
            Return varUshaped
        End Get
        Set(value As Boolean)
            varUshaped = value
        End Set
    End Property

    ''' <summary>
    ''' Multiplied by 2.125 and an inch length, then divided by 144, to give face area in ft²; it
    ''' also divides the per-tube load and scales the weight.
    ''' </summary>
    Public Property TubeFace() As Integer
        Get
            Return varTubeFace
        End Get
        Set(value As Integer)
            varTubeFace = value
        End Set
    End Property

    ''' <summary>
    ''' Finned length in millimetres; Calculs flags more than 6096, or more than 3048 when Vert is
    ''' True.
    ''' </summary>
    Public Property length() As Double
        Get
            Return varlength
        End Get
        Set(value As Double)
            varlength = value
        End Set
    End Property

    ''' <summary>
    ''' Read only for U-shaped units, where Calculs flags values outside 203 to 1524 mm and the
    ''' model string shows it in inches.
    ''' </summary>
    Public Property DistCoil() As Double
        Get
            Return varDistCoil
        End Get
        Set(value As Double)
            varDistCoil = value
        End Set
    End Property

    ''' <summary>
    ''' Calculs needs at least 2 rows for U-shaped units and at least 5 otherwise, and stops at once
    ''' when CInt of it exceeds 8.
    ''' </summary>
    Public Property Row() As Double
        Get
            Return varRow
        End Get
        Set(value As Double)
            varRow = value
        End Set
    End Property

    ''' <summary>
    ''' Must be 5, 7, 9 or 11; it selects the column Ip of every correction table and enters the
    ''' Effec correlation.
    ''' </summary>
    Public Property fpi() As Integer
        Get
            Return varfpi
        End Get
        Set(value As Integer)
            varfpi = value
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

    ''' <summary>
    ''' When False, lengths gives the T1 side's share of the finned length, or 0 to let Calculs
    ''' split the length by flow.
    ''' </summary>
    Public Property Sym() As Boolean
        Get
            Return varSym
        End Get
        Set(value As Boolean)
            varSym = value
        End Set
    End Property

    ''' <summary>
    ''' Either coating flag adds "-H" to the model, multiplies pressure drop by CorCoatingG and
    ''' weight by 1.03.
    ''' </summary>
    Public Property CoatingSS() As Boolean
        Get
            Return varCoatingSS
        End Get
        Set(value As Boolean)
            varCoatingSS = value
        End Set
    End Property

    Public Property CoatingES() As Boolean
        Get
            Return varCoatingES
        End Get
        Set(value As Boolean)
            varCoatingES = value
        End Set
    End Property

    Public Property CoatingStainless() As Boolean
        Get
            Return (VarCoatingStainless)
        End Get
        Set(value As Boolean)
            VarCoatingStainless = value
        End Set
    End Property

    ''' <summary>
    ''' Percent from 0 to 100; Calculs divides it by 100 while computing and scales it back before a
    ''' normal return or the pressure-drop exit.
    ''' </summary>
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

    ''' <summary>
    ''' When True on a straight unit, Calculs rederives the effectiveness for parallel flow with the
    ''' ε-NTU relations.
    ''' </summary>
    Public Property Parallel() As Boolean
        Get
            Return varParallel
        End Get
        Set(value As Boolean)
            varParallel = value
        End Set
    End Property

    Public Property TiltAngle() As Integer
        Get
            Return varTiltAngle
        End Get
        Set(value As Integer)
            varTiltAngle = value
        End Set
    End Property

    Public Property DP() As Boolean
        Get
            Return varDP
        End Get
        Set(value As Boolean)
            varDP = value
        End Set
    End Property

    ''' <summary>
    ''' Adds "-V" to the model and lowers the finned-length limit to 3048 mm.
    ''' </summary>
    Public Property Vert() As Boolean
        Get
            Return varVert
        End Get
        Set(value As Boolean)
            varVert = value
        End Set
    End Property

    ''' <summary>
    ''' Output face velocity in m/s of the cfms side: cfm over the side's face area in ft², times
    ''' 0.00508 (0.3048 ÷ 60) to go from fpm to m/s.
    ''' </summary>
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


    ''' <summary>
    ''' Output percent sensible effectiveness, scaled by G3 over the smaller of G3 and G5.
    ''' </summary>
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

    ''' <summary>
    ''' Output percent effectiveness from enthalpies, reduced by the balance step at the end of
    ''' Calculs when it exceeds SEffec or is negative.
    ''' </summary>
    Public Property TEffec() As Double
        Get
            Return varTEffec
        End Get
        Set(value As Double)
            varTEffec = value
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

    ''' <summary>
    ''' Output percent; Calculs clamps it to 100 when the humidity ratio would exceed saturation.
    ''' </summary>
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

    ''' <summary>
    ''' Moist-air enthalpy in kJ per kg of dry air from Enthalpy.
    ''' </summary>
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

    ''' <summary>
    ''' Condensate in kg/s: a mass flow times a humidity-ratio drop; when both sides condense, the
    ''' T1 side's value replaces the T3 side's.
    ''' </summary>
    Public Property Cond() As Double
        Get
            Return varCond
        End Get
        Set(value As Double)
            varCond = value
        End Set
    End Property

    ''' <summary>
    ''' Pressure drop of the cfms side, checked against 500 (Pa in the error text); swapped with
    ''' APDe on U-shaped units.
    ''' </summary>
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

    ''' <summary>
    ''' Sensible load in W: kg/s × 1000 × ΔT × 1.006.
    ''' </summary>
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

    ''' <summary>
    ''' Weight in kg: a linear fit in TubeFace and MMtoIN of the length, times CorWeight and the
    ''' coating factor, over 2.2; TubeFace 20, an MMtoIN result of 60, 9 fpi and 6 rows give (8.326
    ''' × 60 + 93.585) × 1.17 ÷ 2.2 ≈ 315.5.
    ''' </summary>
    Public Property Weight() As Double
        Get
            Return varWeight
        End Get
        Set(value As Double)
            varWeight = value
        End Set
    End Property


    ''' <summary>
    ''' Boolean exposed as Double: the getter returns -1 when set and 0 otherwise, and the setter
    ''' treats any non-zero value as True.
    ''' </summary>
    Public Property FlagFrost() As Double
        Get
            Return CDbl(varFlagFrost)
        End Get
        Set(value As Double)
            varFlagFrost = (value <> 0)
        End Set
    End Property

    ''' <summary>
    ''' Written only for U-shaped units.
    ''' </summary>
    Public Property qScoil() As Double
        Get
            Return varqScoil
        End Get
        Set(value As Double)
            varqScoil = value
        End Set
    End Property

    Public Property qLcoil() As Double
        Get
            Return varqLcoil
        End Get
        Set(value As Double)
            varqLcoil = value
        End Set
    End Property

    Public Property qTcoil() As Double
        Get
            Return varqTcoil
        End Get
        Set(value As Double)
            varqTcoil = value
        End Set
    End Property

    ''' <summary>
    ''' T1-side length: millimetres on input and output but inches inside Calculs; on a
    ''' non-symmetric straight unit 0 means split by flow.
    ''' </summary>
    Public Property lengths() As Double
        Get
            Return varlengths
        End Get
        Set(value As Double)
            varlengths = value
        End Set
    End Property

    Public Property lengthe() As Double
        Get
            Return varlengthe
        End Get
        Set(value As Double)
            varlengthe = value
        End Set
    End Property

    ''' <summary>
    ''' Humidity ratio in kg of water per kg of dry air.
    ''' </summary>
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

    ''' <summary>
    ''' Calculs always sets EATR to 0 and OACF to 1.
    ''' </summary>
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

    ''' <summary>
    ''' Each failed check in Calculs sets this and overwrites ErrMsg, so when several checks fail
    ''' only the last message remains.
    ''' </summary>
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
    ''' Builds varModel from the inputs; TubeFace 20, an MMtoIN length of 60, 9 fpi, 6 rows,
    ''' symmetric and no options give "IFA-20TF-60L-9FPI-6R R-1233zd". It runs after Calculs has put
    ''' varlengths back in millimetres, which is why the offset is divided by 25.4.
    ''' </summary>
    Private Sub MakeModelNo()
        Dim Coating As String = ""

        If varCoatingSS = True Or varCoatingES = True Then Coating = "-H"
        varModel = "IFA-" & varTubeFace & "TF-" & Math.Round(Cls.MMtoIN(varlength), 1) & "L-" & varfpi & "FPI-" & varRow & IIf(varUshaped, "RU", "R") & IIf(varUshaped, "-" & Math.Round(varDistCoil / 25.4, 1), "") & Coating & IIf(varSym, "", "-O" & Math.Round((varlengths) / 25.4, 1)) & IIf(varDP, "-DP", "") & IIf(varVert, "-V", "") & IIf(CoatingStainless, "-SS", "") & IIf(Refrigerant, " R-1233zd", " R-134a")

    End Sub

    ''' <summary>
    ''' Validates, computes and writes every output field from the inputs. Except for the row limit,
    ''' the humidity-ratio limits and the pressure-drop limit, a failed check only sets varErr and
    ''' varErrMsg and the later steps still run.
    ''' </summary>
    Sub Calculs()
        Dim Pref As Double
        Dim Density3 As Double
        Dim Density1 As Double
        Dim Tk1 As Double
        Dim Ps1 As Double
        Dim f1 As Double
        Dim scfm3 As Double
        Dim scfm4 As Double
        Dim Ip As Integer
        Dim G3 As Double
        Dim G5 As Double
        Dim Tk3 As Double
        Dim Ps3 As Double
        Dim f3 As Double
        Dim E3Sat As Double
        Dim E1Sat As Double
        Dim W1Sat As Double
        Dim W3Sat As Double
        Dim T3Dew As Double
        Dim T1Dew As Double
        Dim Tk4 As Double
        Dim Ps4 As Double
        Dim f4 As Double
        Dim Density4 As Double
        Dim Tk2 As Double
        Dim Ps2 As Double
        Dim f2 As Double
        Dim Dens3 As Double
        Dim lengthT As Double
        Dim gc3 As Double
        Dim gc4 As Double
        Dim gcs As Double
        Dim gce As Double
        Dim fvelAver As Double
        Dim APDTot As Double
        Dim RD As Double
        Dim qC0 As Double
        Dim qC3 As Double
        Dim qSImp As Double
        Dim h4T3Cp2 As Double
        Dim h2W2 As Double
        Dim CondFact As Double
        Dim FinFact As Double
        Dim CoatingFact As Double
        Dim CoatingFact1 As Double
        Dim Dens2 As Double
        Dim scfmNe4 As Double
        Dim scfms2 As Double
        Dim Tpsy As Double
        Dim N11 As Double
        Dim NIa As Double
        Dim W4New As Double
        Dim flag1 As Boolean
        Dim flagAug As Boolean
        Dim flagS2 As Boolean

        Refrigerant = True

        flag1 = False
        flagAug = False
        flagS2 = False

        ' A U-shaped unit carries one airflow through both coils, so the T3 flow is made equal to
        ' the T1 flow.
        If varUshaped Then varcfme = varcfms

        ' The tables must be filled before Ip indexes them; each call rewrites the same constants.
        InitFacteurs()

        'Indice selon le nombre d'ailettes par pouce
        Ip = Switch(fpi = 5, 0, fpi = 7, 1, fpi = 9, 2, fpi = 11, 3)
        ' Switch returns Nothing when fpi matches none of the four values, which converts to Ip =
        ' 0. This check flags the error, but the calculation goes on with the 5-fpi factors.
        If fpi <> 5 And fpi <> 7 And fpi <> 9 And fpi <> 11 Then
            varErrMsg = "Fin density must be 5, 7, 9 or 11 fpi."
            varErr = True
        End If

        If varT1C < -40 Or varT3C < -40 Then
            varErrMsg = "Air temperature is too low."
            varErrMsg &= vbNewLine & "Minimum of -40C (-40F)."
            varErr = True
        End If

        If (varT1C > 65) Or (varT3C > 65) Then
            varErrMsg = "Air temperature is too high."
            varErrMsg &= vbNewLine & "Maximum of 65C (150F)."
            varErr = True
        End If


        If (varRH1 < 0) Or (varRH3 < 0) Then
            varErrMsg = "Air humidity is too low."
            varErr = True
        End If

        If (varRH1 > 100) Or (varRH3 > 100) Then
            varErrMsg = "Air humidity is too high."
            varErr = True
        End If

        If varVert = False Then
            If varlength > 6096 Then
                varErrMsg = "Finned length value is too large."
                varErrMsg &= vbNewLine & "The maximum is 6096 mm (240 in)."
                varErr = True
            End If
        Else
            If varlength > 3048 Then
                varErrMsg = "Finned length value is too large"
                varErrMsg &= vbNewLine & "for a vertical heat pipe."
                varErrMsg &= vbNewLine & "The maximum is 3048 mm (120 in)."
                varErr = True
            End If
        End If

        If varUshaped Then
            If varDistCoil > 1524 Then
                varErrMsg = "Distance between the coils (A) is too"
                varErrMsg &= vbNewLine & "large. The maximum is 1524 mm (60 in)."
                varErr = True
            End If

            If varDistCoil < 203 Then
                varErrMsg = "Distance between the coils (A) is too"
                varErrMsg &= vbNewLine & "small. The minimum is 204 mm (8 in)."
                varErr = True
            End If
        End If

        If varUshaped Then
            If varRow < 2 Then
                varErrMsg = "Minimum number of rows is 2"
                varErr = True
            End If
        Else
            If varRow < 5 Then
                varErrMsg = "Minimum number of rows is 5"
                varErr = True
            End If
        End If

        ' Unlike the checks above, this one ends Calculs at once, because a CInt row above 8 would
        ' index past CorWeight's row dimension.
        If CInt(varRow) > 8 Then
            varErrMsg = "Maximum number of rows is 8"
            varErr = True
            Exit Sub
        End If

        ' From here on RH1 and RH3 are fractions, as WfromRH expects.
        varRH1 = varRH1 / 100
        varRH3 = varRH3 / 100

        ' Any non-zero elevation disables standard-air mode, so FlagStd True with Elevation 500 is
        ' treated as non-standard.
        If varElevation > 0 Or varElevation < 0 Then varFlagStd = False


        If varFlagStd Then
            Pref = 101325
            G3 = varcfms
            G5 = varcfme
            ' Mass flow in kg/s: cfm × 0.02831684659 m³/ft³ ÷ 60 × density; 1000 cfm at 1.2 gives
            ' 0.5663.
            scfm3 = varcfms * 0.02831684659 / 60 * 1.2
            scfm4 = varcfme * 0.02831684659 / 60 * 1.2

        Else
            ' Standard-atmosphere pressure at Elevation metres; 1000 m gives about 101325 × 0.887
            ' ≈ 89,900 Pa.
            Pref = 101325 * (1 - (0.0000225577 * varElevation)) ^ 5.2559

            ' Ideal-gas density in kg/m³ with R = 0.287 kJ/kg·K; 20 °C at 101325 Pa gives about
            ' 1.204.
            Density1 = (Pref / (0.287 * (varT1C + 273.16))) / 1000
            Density3 = (Pref / (0.287 * (varT3C + 273.16))) / 1000

            ' G3 and G5 rescale the entered cfm by density over 1.2, so thinner air counts as less
            ' standard flow in the velocity and load formulas.
            G3 = varcfms * (Density1 / 1.2)
            G5 = varcfme * (Density3 / 1.2)

            scfm3 = varcfms * 0.02831684659 / 60 * Density1
            scfm4 = varcfme * 0.02831684659 / 60 * Density3

        End If


        ' Both coils of a U-shaped unit use the one corrected flow.
        If varUshaped Then G3 = G5

        'Dimensions physiques
        If varUshaped Then
            ' Face area in ft² over the full inch length for U-shaped units.
            lengthT = varTubeFace * 2.125 * (varlength) / 25.4 / 144
        Else
            ' Straight units lose 4 inches of finned length; TubeFace 20 and 1524 mm give 20 ×
            ' 2.125 × 56 ÷ 144 ≈ 16.5 ft².
            lengthT = varTubeFace * 2.125 * (varlength / 25.4 - 4) / 144
        End If

        ' gc3 and gc4 are the two sides' face velocities in fpm, and fvelAver is the velocity
        ' given to Effec. varlengths and varlengthe hold side lengths in inches until they are
        ' scaled back to mm.
        If varUshaped = False Then
            If varSym Then
                ' A symmetric unit gives each side half the area, and Effec sees the higher of the
                ' two velocities.
                gc3 = G3 / (0.5 * lengthT)
                gc4 = G5 / (0.5 * lengthT)
                varlengths = varlength / 2 / 25.4 - 2
                varlengthe = varlengths
                fvelAver = Max(gc3, gc4)
            Else
                If varlengths = 0 Then
                    ' With no split given, the area is shared in proportion to flow so both sides
                    ' get one velocity, and gce and gcs briefly hold side areas in ft². With G3 =
                    ' 3000, G5 = 1500 and 16.5 ft², fvelAver ≈ 272.7 and gce ≈ 11.0 ft².
                    fvelAver = (G3 + G5) / lengthT

                    gce = G3 / fvelAver
                    gcs = G5 / fvelAver
                    gc3 = fvelAver
                    gc4 = fvelAver

                    ' Continuing that example, varlengths = Int(11.0 × 56 ÷ 16.5 + 0.5) = 37 in
                    ' and varlengthe = Int(56 − 37) = 19 in.
                    varlengths = Int((gce * (varlength / 25.4 - 4)) / lengthT + 0.5)
                    varlengthe = Int(varlength / 25.4 - 4 - varlengths)
                Else
                    ' A given split arrives in mm. The T3 side gets the rest of the length less 4
                    ' inches, and each side's velocity uses its own area.
                    varlengths = varlengths / 25.4
                    varlengthe = varlength / 25.4 - varlengths - 4
                    gcs = varTubeFace * 2.125 * (varlengths) / 144
                    gce = varTubeFace * 2.125 * (varlengthe) / 144

                    gc3 = G3 / gcs
                    gc4 = G5 / gce

                    fvelAver = Max(gc3, gc4)

                End If
            End If
        Else
            ' A U-shaped unit gives each coil half the area, and both side lengths are half the
            ' full length.
            gc3 = G3 / (0.5 * lengthT)
            gc4 = G5 / (0.5 * lengthT)
            varlengths = varlength / 25.4 / 2
            varlengthe = varlengths
            fvelAver = (G3 + G5) / lengthT
        End If

        ' The flow ratio must stay within 0.5 to 2; 3000 against 1400 (2.14) fails.
        If G3 / G5 > 2 Or G3 / G5 < 0.5 Then
            varErrMsg = "Air flows should not be unbalanced "
            varErrMsg &= vbNewLine & "more than 50%."
            varErr = True
        End If


        ' Side areas are recomputed from the final inch lengths, so fvels and fvele follow the
        ' rounded split rather than gc3 and gc4.
        gcs = varTubeFace * 2.125 * (varlengths) / 144
        gce = varTubeFace * 2.125 * (varlengthe) / 144
        varfvels = varcfms / gcs * 0.00508
        varfvele = varcfme / gce * 0.00508

        ' The 1001 and 199 bounds leave a 1 fpm margin around the 1000 and 200 fpm limits in the
        ' messages.
        If gc3 > 1001 Or gc4 > 1001 Then
            varErrMsg = "Air velocities should not "
            varErrMsg &= vbNewLine & "exceed 5.1 m/s (1000 fpm)."
            varErr = True
        End If

        If gc3 < 199 Or gc4 < 199 Then
            varErrMsg = "Air velocities should not "
            varErrMsg &= vbNewLine & "be lower than 1.0 m/s (200 fpm)."
            varErr = True
        End If

        'Effectiveness corrige l'efficacite
        RD = G3 / G5
        ' RD is G3/G5. T4Cond and T2Cond take RD ByRef and may replace it with their converged
        ' ratio, which later steps then use.
        Effectiveness(RD, varfpi, varRow, fvelAver, CType(Refrigerant, Double))

        'Temperature sortie
        varT4C = varT3C - SEffece * (varT3C - varT1C) / 100
        ' Leaving temperatures from percent effectivenesses; with T1 −10, T3 22 and SEffecs 50, T2
        ' = −10 + 0.5 × 32 = 6 °C.
        varT2C = varT1C + SEffecs * (varT3C - varT1C) / 100

        'Diag Psychrometric
        Tk1 = varT1C + 273.15
        ' Inlet psychrometrics: the saturation pressure and the enhancement factor f give W from
        ' RH, then the dew point and the enthalpy. E1Sat is the enthalpy at the dew point with the
        ' same W, which is the starting enthalpy TDHC needs if this stream condenses.
        Ps1 = Ps(Tk1)
        f1 = f(varT1C, Pref, Tk1, Ps1)
        varW1 = WfromRH(varRH1, f1, Ps1, Pref)
        T1Dew = DewPoint(Tk1, Ps1, varRH1, f1) - 273.15
        varE1 = Enthalpy(varT1C, varW1)

        W1Sat = WfromRH(1, f1, Ps1, Pref)
        E1Sat = Enthalpy(T1Dew, varW1)

        Tk3 = 273.16 + varT3C
        Ps3 = Ps(Tk3)
        f3 = f(varT3C, Pref, Tk3, Ps3)
        varW3 = WfromRH(varRH3, f3, Ps3, Pref)
        T3Dew = DewPoint(Tk3, Ps3, varRH3, f3) - 273.15
        varE3 = Enthalpy(varT3C, varW3)

        W3Sat = WfromRH(1, f3, Ps3, Pref)
        E3Sat = Enthalpy(T3Dew, varW3)

        ' Calculs stops only when a humidity ratio is negative or above 1.
        If varW1 < 0 Or varW3 < 0 Then
            varErrMsg = "Air humidity is too low."
            varErr = True
            Exit Sub
        ElseIf (varW1 > 1 Or varW3 > 1) Or (varW1 < 0 Or varW3 < 0) Then
            varErrMsg = "Air humidity is too high."
            varErr = True
            Exit Sub
        End If

        ' Leaving humidity starts equal to entering; only the condensing branches and the
        ' saturation clamps lower it.
        varW2 = varW1
        varW4 = varW3

        'Calcul de la Temperature de Saturation (Point de Rosée)
        If T3Dew > varT4C - 0.3 Then
            ' The T3 stream comes within 0.3 °C of its dew point. Through ByRef arguments, T4Cond
            ' rewrites varT2C, varT4C, varW4, RD, qC0, qC3 and h4T3Cp2, and a T4 below 3.3 °C then
            ' marks frost.
            Call T4Cond(G3, RD, fvelAver, E3Sat, varW3, T3Dew, qC0, qC3, varW4, varfpi, varRow, varT1C, varT3C, varT2C, varT4C, h4T3Cp2, G5, Pref)
            If varT4C < 3.3 Then FlagFrost = -1
        End If

        'Detection du Givre
        Tk4 = varT4C + 273.15
        ' An RH4 above 1 means supersaturation, so W4 and E4 are reset to saturation at T4.
        Ps4 = Ps(Tk4)
        f4 = f(varT4C, Pref, Tk4, Ps4)
        varRH4 = RelativeHumidity(varW4, f4, Ps4, Pref)
        varE4 = Enthalpy(varT4C, varW4)
        If varRH4 > 1 Then
            varRH4 = 1
            varW4 = WfromRH(varRH4, f4, Ps4, Pref)
            varE4 = Enthalpy(varT4C, varW4)
        End If

        ' Mass flow of the cfme stream at its leaving density, used for its condensate.
        If FlagStd Then
            scfmNe4 = varcfme * 0.02831684659 / 60 * 1.2
        Else
            Density4 = (Pref / (0.287 * (varT4C + 273.16))) / 1000
            scfmNe4 = varcfme * 0.02831684659 / 60 * Density4
        End If

        'Calcul de la Condensation
        If varW4 <> varW3 Then
            ' CondFact raises only the T3-side pressure drop, and only when that side lost
            ' moisture.
            varCond = scfmNe4 * (varW3 - varW4)
            CondFact = CorCondG(Ip)
        Else
            varCond = 0
            CondFact = 1
        End If

        'Calcul de la Temperature de Saturation (Point de Rosée)
        If T1Dew > varT2C - 0.3 Then
            ' Mirror of the T3 case for the T1 stream, starting from any RD that T4Cond left
            ' behind; a T2 below 0 °C marks frost.
            Call T2Cond(G3, RD, fvelAver, E1Sat, varW1, T1Dew, qC0, qC3, varW2, varfpi, varRow, varT1C, varT3C, varT2C, varT4C, h2W2, G5, Pref)
            If varT2C < 0 Then FlagFrost = -1
        End If

        ' Flags the result but lets the calculation continue.
        If (varW2 > 1 Or varW4 > 1) Or (varW2 < 0 Or varW4 < 0) Or varW4 > varW3 Or varW2 > varW1 Then
            varErrMsg = "Air humidity is too high."
            varErr = True
        End If

        'Detection du Givre
        Tk2 = varT2C + 273.15
        ' The same saturation clamp as for T4, applied at T2.
        Ps2 = Ps(Tk2)
        f2 = f(varT2C, Pref, Tk2, Ps2)
        varRH2 = RelativeHumidity(varW2, f2, Ps2, Pref)
        varE2 = Enthalpy(varT2C, varW2)
        If varRH2 > 1 Then
            varRH2 = 1
            varW2 = WfromRH(varRH2, f2, Ps2, Pref)
            varE2 = Enthalpy(varT2C, varW2)
        End If

        If FlagStd Then
            scfms2 = varcfms * 0.02831684659 / 60 * 1.2
        Else
            Dens3 = (Pref / (0.287 * (varT2C + 273.16))) / 1000
            scfms2 = varcfms * 0.02831684659 / 60 * Dens3
        End If

        ' When the T1 side also condenses, this overwrites the T3-side condensate, so Cond reports
        ' one side only.
        If varW2 <> varW1 Then
            varCond = scfms2 * (varW1 - varW2)
            CondFact = CorCondG(Ip)
        End If

        'Calculs des DeltaT deg F
        qC0 = 1.08 * G3 * (Cls.CtoF(varT1C) - Cls.CtoF(varT2C))
        qC3 = qC0

        ' qC0 is in Btu/h (1.08 × cfm × °F). 2000 cfm and a 20 °F change give 43,200 Btu/h, or 360
        ' per tube for 6 rows × 20 tubes, far under the 10,000 limit.
        qSImp = Abs(qC0) / (varRow * varTubeFace)
        If qSImp > 10000 Then
            varErrMsg = "Number of tubes too small "
            varErrMsg += vbNewLine & " Nominal load capacity = " & Format(Int(qSImp), "") & " btu/h."
            varErrMsg &= vbNewLine & "Maximum allowed = 10,000 btu/h per tube ."
            varErr = True
        End If

        FinFact = CorFinG(Ip)
        ' CoatingFact scales pressure drop by fin density, and CoatingFact1 adds 3% to the weight.
        If varCoatingSS = True Or varCoatingES = True Then
            CoatingFact = CorCoatingG(Ip)
            CoatingFact1 = 1.03
        Else
            CoatingFact = 1
            CoatingFact1 = 1
        End If

        'Pertes de Charges
        Dim nf As Integer
        Dim TsaCof, TseCof As Double

        ' Per-row temperature step of each stream, which makes the density in the loop differ row
        ' by row.
        TsaCof = (varT2C - varT1C) / varRow
        TseCof = (varT4C - varT3C) / varRow

        APDs = 0
        APDe = 0

        ' Each row adds a quadratic in face velocity (fpm) times the fin and coating factors, and
        ' on the T3 side the condensation factor. It is divided by density relative to
        ' 1.199782906413, so thinner air gives a larger drop, then by 0.00401864652.
        For nf = 1 To CInt(varRow)
            Dens2 = Pref / (0.287 * ((varT1C - TsaCof * nf) / 2 + 273.16)) / 1000
            APDs = APDs + (0.00000022222 * gc3 ^ 2 + 0.000088888 * gc3) * FinFact * CoatingFact / (Dens2 / 1.199782906413) / 0.00401864652
            Dens2 = Pref / (0.287 * ((varT3C - TseCof * nf) / 2 + 273.16)) / 1000
            APDe = APDe + (0.00000022222 * gc4 ^ 2 + 0.000088888 * gc4) * CondFact * FinFact * CoatingFact / (Dens2 / 1.199782906413) / 0.00401864652

            ' These run inside the loop, so the 1.02 factor compounds on the running total. Two
            ' rows with equal term a give 1.02 × (1.02a + a) = 2.0604a, and with Row = 5 the 2.5
            ' is added on every pass.
            APDs = 1.02 * APDs + IIf(varRow = 5, 2.5, 0)

            APDe = 1.02 * APDe + IIf(varRow = 5, 2.5, 0)

        Next nf

        ' A U-shaped unit swaps the two pressure drops.
        If varUshaped Then
            APDTot = APDe
            APDe = APDs
            APDs = APDTot
        End If


        ' Above 500 on either side, Calculs restores RH1, RH3 and the side lengths to percent and
        ' mm, then stops before weight, loads, effectiveness and Model are written.
        If APDs > 500 Or APDe > 500 Then
            varErrMsg = "Air pressure drop should not" & vbNewLine & "be higher than 500 Pa (2.0 inwg)."
            varErr = True
            varRH1 = varRH1 * 100
            varRH3 = varRH3 * 100
            varlengths = varlengths * 25.4
            varlengthe = varlengthe * 25.4
            Exit Sub
        End If

        'Valeurs empiriques du poids
        varWeight = ((0.38235 * varTubeFace + 0.67927) * Cls.MMtoIN(varlength) + (4.499 * varTubeFace + 3.605)) * CorWeight(Ip, CInt(varRow)) * CoatingFact1 / 2.2

        ' U-shaped coil loads compare the T3 stream's leaving state with the T1 inlet, per kg/s of
        ' the T1 mass flow.
        If varUshaped Then
            varqScoil = scfm3 * 1000 * (varT4C - varT1C)
            varqLcoil = scfm3 * 1000 * 2560 * (varW4 - varW1)
            varqTcoil = varqScoil + varqLcoil
        End If

        ' RH2 and E2 are refreshed because T2Cond or the clamp may have changed T2C or W2.
        Tk2 = varT2C + 273.15
        Ps2 = Ps(Tk2)
        f2 = f(varT2C, Pref, Tk2, Ps2)
        varRH2 = RelativeHumidity(varW2, f2, Ps2, Pref)
        varE2 = Enthalpy(varT2C, varW2)

        'Calcul de l'efficacité
        varSEffec = (G3 / (IIf(G3 < G5, G3, G5))) * (varT2C - varT1C) / (varT3C - varT1C) * 100
        ' With T1 −10, T2 6, T3 22 and G3 = 1.5 × G5, SEffec = 1.5 × 16/32 × 100 = 75. TEffec uses
        ' the T3 stream's enthalpy change on U-shaped units and the T1 stream's otherwise.
        If varUshaped Then
            varTEffec = (G5 / (IIf(G3 < G5, G3, G5))) * (E3 - E4) / (E3 - E1) * 100
        Else
            varTEffec = (G3 / (IIf(G3 < G5, G3, G5))) * (E2 - E1) / (E3 - E1) * 100
        End If
        ' The percent effectiveness is treated as counterflow, turned into NTU, and turned back
        ' into a parallel-flow effectiveness; new T2 and T4 follow.
        If varParallel = True And varUshaped = False Then
            Dim DensS, scfx, DensE, scfme1 As Double
            'Efficacite corrigee pour écoulement paralleles
            DensS = Pref / 0.287 / (varT1C + 273.16) / 1000
            scfx = varcfms * 0.02831684659 / 60 * DensS
            DensE = Pref / 0.287 / (varT3C + 273.16) / 1000
            scfme1 = varcfme * 0.02831684659 / 60 * DensE

            ' Capacity ratio, the smaller inlet mass flow over the larger, in 0 to 1.
            N11 = IIf(scfx < scfme1, scfx, scfme1) / IIf(scfx > scfme1, scfx, scfme1)

            ' Counterflow NTU from ε and N11. ε 0.6 with N11 0.5 gives ln(0.7/0.4) ÷ 0.5 ≈ 1.119,
            ' and the parallel form then gives (1 − e^(−1.679)) ÷ 1.5 ≈ 54.2%.
            NIa = -1 * (Log((varSEffec / 100 - 1) / (varSEffec / 100 * N11 - 1)) / (1 - N11))
            varSEffec = (1 - Exp(-NIa * (1 + N11))) / (1 + N11) * 100
            ' The flow scaling picks scfm3 or scfm4 by comparing G3 and G5, not the mass flows.
            varT2C = varT1C - (varSEffec / 100 * IIf((G3 < G5), scfm3, scfm4) / scfm3 * (varT1C - varT3C))
            varT4C = varT3C + (varSEffec / 100 * IIf((G3 < G5), scfm3, scfm4) / scfm4 * (varT1C - varT3C))

            Tk4 = varT4C + 273.15
            Ps4 = Ps(Tk4)
            Tpsy = f(varT4C, Pref, Tk4, Ps4)
            varRH4 = RelativeHumidity(varW4, Tpsy, Ps4, Pref)

            ' Only the T4 side is re-clamped here. Otherwise Cond and CondFact are reset, even if
            ' the T1 side condensed earlier.
            If varRH4 > 1 Then
                varRH4 = 1
                W4New = WfromRH(varRH4, Tpsy, Ps4, Pref)
                varCond = scfmNe4 * (varW4 - W4New)
                varW4 = W4New
            Else
                varCond = 0
                CondFact = 1
            End If
            varE4 = Enthalpy(varT4C, varW4)
            varE2 = Enthalpy(varT2C, varW2)

            varTEffec = (G3 / (IIf(G3 < G5, G3, G5))) * (varE2 - varE1) / (varE3 - varE1) * 100
        End If

        ' LEffec is always 0, so the balance step below reduces TEffec to factTot × SEffec.
        varLEffec = 0
        ' 1.006 and 2468 are per-kg heat terms in kJ, so kg/s × 1000 gives watts.
        varqS = scfm3 * 1000 * (varT2C - varT1C) * 1.006 'Sensible
        varqL = scfm3 * 1000 * 2468 * (varW2 - varW1) 'Latent
        varqT = Abs(varqS) + Abs(varqL) 'Total

        'Total Balanced
        If varTEffec > varSEffec Or varTEffec < varLEffec Then
            Dim factTot As Double
            ' factTot is the sensible share of the inlet difference, and the mass flow cancels. ΔT
            ' 30 and ΔW 0.005 give 30 ÷ (30 + 12.8) ≈ 0.70.
            factTot = Abs(IIf(scfm3 < scfm4, scfm3, scfm4) * 1000 * (varT3C - varT1C)) / (Abs(IIf(scfm3 < scfm4, scfm3, scfm4) * 1000 * (varT3C - varT1C)) + _
                                                                    Abs(IIf(scfm3 < scfm4, scfm3, scfm4) * 1000 * 2560 * (varW3 - varW1)))
            varTEffec = factTot * varSEffec + (1 - factTot) * varLEffec
        End If

        'Corrections
        varOACF = 1
        varEATR = 0

        If FlagStd = False Then
            G3 = G3 / Density1 * 1.2
        End If

        If FlagStd = False Then
            G5 = G5 / Density3 * 1.2
        End If

        ' Converts RH back to percent and side lengths back to mm, which MakeModelNo relies on.
        varRH1 = varRH1 * 100
        varRH2 = varRH2 * 100
        varRH3 = varRH3 * 100
        varRH4 = varRH4 * 100
        varlengths = varlengths * 25.4
        varlengthe = varlengthe * 25.4


        If flagAug Or flagS2 Or flag1 Then
            varErrMsg = "Convergence problem..." & vbCrLf & "   Solution should be checked "
            varErr = True
        End If


        MakeModelNo()

    End Sub

    ''' <summary>
    ''' The correlation rates the side with the smaller flow, and the other side follows from G3 ×
    ''' ΔT2 = G5 × ΔT4. RD 1.5 with Effec 60 gives SEffece 60 and SEffecs 40. The cap at 6 affects
    ''' only the correlation input; the division by RD uses the full ratio.
    ''' </summary>
    Private Sub Effectiveness(ByVal RD As Double, ByVal fpi As Integer, ByVal Row As Integer, ByVal sfvel As Double, ByVal Refrigerant As Double)
        If RD >= 1 Then
            RDE = RD
            If RDE > 6 Then RDE = 6

            SEffece = Effec(fpi, Row, RDE, sfvel, Refrigerant)
            SEffecs = (SEffece / RD)
        Else
            RDE = 1 / RD
            If RDE > 6 Then RDE = 6
            SEffecs = Effec(fpi, Row, RDE, sfvel, Refrigerant)
            SEffece = RD * SEffecs
        End If
    End Sub

    ''' <summary>
    ''' Empirical percent effectiveness from fin density, rows, the ln of face velocity in fpm and
    ''' the ln of the flow ratio. It is then reduced by length, temperature and refrigerant offsets,
    ''' and reads varT1C, varT3C, varlength and varUshaped from the instance.
    ''' </summary>
    Private Function Effec(ByVal fpi As Integer, ByVal Row As Integer, ByVal RDE2 As Double, ByVal sfvel As Double, ByVal Refrigerant As Double) As Double
        Dim bvr, AA1, BB1, CC1, var1 As Double
        ' fpi 9 and Row 6 give (0.6768 + 0.1728) × 6 + 1.017 − 1.243 ≈ 4.872.
        bvr = (0.0752 * fpi + 0.1728) * Row + 0.113 * fpi - 1.243

        ' Separate coefficient sets for flow ratios up to 1.5 and above.
        If RDE2 <= 1.5 Then
            AA1 = (-0.798363 - 2.43553 * bvr + 0.230866 * (bvr ^ 2)) * Log(sfvel) + 2.45745 + 19.2563 * bvr - 1.63344 * bvr ^ 2
            BB1 = (-13.5699 - 1.53547 * bvr + 0.178552 * (bvr ^ 2)) * Log(sfvel) + 96.4911 + 21.5296 * bvr - 1.74999 * bvr ^ 2
        Else
            AA1 = (-2.01601 - 0.522593 * bvr + 0.0795375 * (bvr ^ 2)) * Log(sfvel) + 12.4623 + 4.9985 * bvr - 0.590694 * bvr ^ 2
            BB1 = (-12.9286 - 2.36522 * bvr + 0.242742 * (bvr ^ 2)) * Log(sfvel) + 91.8573 + 27.5008 * bvr - 2.17967 * bvr ^ 2
        End If
        CC1 = AA1 * Log(RDE2) + BB1

        ' The raw value is kept between 1 and 99.99 before the offsets, so the final result can
        ' still fall to 0 or below.
        If CC1 > 100 Then CC1 = 99.99
        If CC1 <= 0 Then CC1 = 1
        ' With Refrigerant −1 and both inlets between 10 and 35 °C, var1 runs linearly on T1 from
        ' 6.4 down to 1.5; T1 22.5 gives 1.5 + 0.5 × 4.9 = 3.95.
        If Refrigerant = -1 Then
            If Math.Min(varT1C, varT3C) <= 10 Then
                var1 = 6.4
            ElseIf Math.Max(varT1C, varT3C) >= 35 Then
                var1 = 1.5
            Else

                var1 = 1.5 + (35 - varT1C) / 25 * (8.4 - 3.5)
            End If
        Else
            var1 = 0
        End If

        ' A U-shaped unit takes a flat 6-point cut and skips the length and refrigerant offsets.
        If varUshaped Then
            Effec = CC1 - 6

        Else
            ' The length offset shrinks with longer coils; at 60 in the cold-case cut is −0.99 +
            ' 15.889 ≈ 14.9. Between 10 and 35 °C it is interpolated on the warmer inlet.
            If Math.Min(varT1C, varT3C) <= 10 Then
                Effec = CC1 - (-0.0165 * varlength / 25.4 + 15.889) - var1
            ElseIf Math.Max(varT1C, varT3C) >= 35 Then
                Effec = CC1 - (-0.0278 * varlength / 25.4 + 15.672) - var1
            Else
                Effec = CC1 - (-0.0278 * varlength / 25.4 + 15.672 + (35 - Math.Max(varT1C, varT3C)) / 25 * (15.889 - 15.672)) - var1
            End If
            Effec = Effec - 0.5

        End If

    End Function


    'Calcul de la Pression vapeur Ps(TK)=V(-40:0)oC et V(0:200)oC [3]
    'TK en Kelvin (K) et Ps=Psat saturation Pa (absolue)
    Public Function Ps(ByVal TK As Double) As Double
        ' Saturation pressure in Pa at TK kelvin. Below 273.15 K it uses a fifth-degree
        ' polynomial; otherwise the IAPWS-IF97 saturation-pressure equation, whose MPa result is
        ' scaled by 10^6, giving about 101.4 kPa at 373.15 K.
        Dim alpha As Double
        If TK < 273.15 Then
            Ps = -1922159.5948 + 40288.865238 * TK - 338.50127537 * TK ^ 2 + 1.425383278154 * TK ^ 3 _
              - 0.0030089728993999 * TK ^ 4 + 0.0000025482607835 * TK ^ 5
        Else
            alpha = TK / 1 - 0.23855557567849 / (TK / 1 - 650.17534844798)
            Dim A = alpha ^ 2 + 1167.0521452767 * alpha - 724213.16703206
            Dim B = -17.073846940092 * alpha ^ 2 + 12020.82470247 * alpha - 3232555.0322333
            Dim C = 14.91510861353 * alpha ^ 2 - 4823.2657361591 * alpha + 405113.40542057
            'Ps en absolue
            Ps = 10 ^ 6 * ((2 * C / (-B + (B ^ 2 - 4 * A * C) ^ 0.5)) ^ 4)
        End If

    End Function


    'Facteur d'augmentation de la pression de vapeur de l'air humide
    Public Function f(ByVal TC As Double, ByVal P As Double, ByVal TK As Double, ByVal Ps As Double) As Double
        ' Enhancement factor for water vapour in air at TC (°C), TK (K), total pressure P and
        ' saturation pressure Ps, all in SI. It combines the beta term, fits H1 and H2 weighted
        ' 0.22 and 0.78, a tabulated sum and virial fits c0 to c5 in a Newton solve on s1, then
        ' returns the exponential of the summed correction terms.
        Dim Site(33, 2), deltaF(15), F1(15) As Double
        Dim beta As Double

        ' At or above 180 °C the beta term is zero.
        If TC >= 180 Then
            beta = 0
        Else
            beta = 0.001 * ((0.0007120189263 + 0.000005200072758 * TC) / (1 + 0.01093290154 * TC - 0.00003305044473 * TC ^ 2)) ^ 2
        End If

        'TC=Temperature air sec oC et TK = TC+273.15 K
        Dim beta1, H1, H2, H, fdp As Double
        beta1 = 1000 / (TC + 273.15)
        H1 = Exp(-19.786773 + 23.393048 * beta1 - 9.8984983 * beta1 ^ 2 + 2.2363172 * beta1 ^ 3 - 0.29618434 * beta1 ^ 4 + 0.017084932 * beta1 ^ 5)
        H2 = -288743.088 + 111167.594 * beta1 + 491323.518 * (1 / beta1) - 27988.2964 * beta1 ^ 2 - 529382.752 * beta1 ^ -2 + 4444.4453 * beta1 ^ 3 + 328398.259 * beta1 ^ -3 - 404.94098 * beta1 ^ 4 - 89505.6879 * beta1 ^ -4 + 16.1931127 * beta1 ^ 5
        H = 0.22 / H1 + 0.78 / H2
        fdp = (0.0001 * H) / 101325

        Dim n As Integer
        ' Rows 0 to 7 share the first exponent 0, and their second exponent runs from −2 to 5.
        For n = 0 To 7
            Site(n, 0) = 0
            Site(n, 1) = n - 2
        Next n

        Site(0, 2) = 0.14632971213167
        Site(1, 2) = -0.84548187169114
        Site(2, 2) = -3.7563603672040005
        Site(3, 2) = 3.3855169168385
        Site(4, 2) = -0.95791963387872
        Site(5, 2) = 0.15772038513228
        Site(6, 2) = -0.016616417199501
        Site(7, 2) = 0.00081214629983568

        Site(8, 0) = 1 : Site(8, 1) = -9 : Site(8, 2) = 0.00028319080123804
        Site(9, 0) = 1 : Site(9, 1) = -7 : Site(9, 2) = -0.00060706301565874
        Site(10, 0) = 1 : Site(10, 1) = -1 : Site(10, 2) = -0.018990068218419004
        Site(11, 0) = 1 : Site(11, 1) = 0 : Site(11, 2) = -0.032529748770505004
        Site(12, 0) = 1 : Site(12, 1) = 1 : Site(12, 2) = -0.021841717175414
        Site(13, 0) = 1 : Site(13, 1) = 3 : Site(13, 2) = -0.00005283835796993
        Site(14, 0) = 2 : Site(14, 1) = -3 : Site(14, 2) = -0.00047184321073267
        Site(15, 0) = 2 : Site(15, 1) = 0 : Site(15, 2) = -0.00030001780793026
        Site(16, 0) = 2 : Site(16, 1) = 1 : Site(16, 2) = 0.000047661393906987
        Site(17, 0) = 2 : Site(17, 1) = 3 : Site(17, 2) = -0.0000044141845330846
        Site(18, 0) = 2 : Site(18, 1) = 17 : Site(18, 2) = -7.2694996297594E-16
        Site(19, 0) = 3 : Site(19, 1) = -4 : Site(19, 2) = -0.000031679644845054
        Site(20, 0) = 3 : Site(20, 1) = 0 : Site(20, 2) = -0.0000028270797985312
        Site(21, 0) = 3 : Site(21, 1) = 6 : Site(21, 2) = -8.5205128120103E-10
        Site(22, 0) = 4 : Site(22, 1) = -5 : Site(22, 2) = -0.0000022425281908
        Site(23, 0) = 4 : Site(23, 1) = -2 : Site(23, 2) = -6.5171222895601E-07
        Site(24, 0) = 4 : Site(24, 1) = 10 : Site(24, 2) = -1.4341729937924E-13
        Site(25, 0) = 5 : Site(25, 1) = -8 : Site(25, 2) = -4.0516996860117E-07
        Site(26, 0) = 8 : Site(26, 1) = -11 : Site(26, 2) = -1.2734301741641E-09
        Site(27, 0) = 8 : Site(27, 1) = -6 : Site(27, 2) = -1.7424871230634E-10
        Site(28, 0) = 21 : Site(28, 1) = -29 : Site(28, 2) = -6.8762131295531E-19
        Site(29, 0) = 23 : Site(29, 1) = -31 : Site(29, 2) = 1.4478307828521E-20
        Site(30, 0) = 29 : Site(30, 1) = -38 : Site(30, 2) = 2.6335781662795E-23
        Site(31, 0) = 30 : Site(31, 1) = -39 : Site(31, 2) = -1.1947622640071E-23
        Site(32, 0) = 31 : Site(32, 1) = -40 : Site(32, 2) = 1.8228094581404E-24
        Site(33, 0) = 32 : Site(33, 1) = -41 : Site(33, 2) = -9.3537087292458E-26

        Dim temp As Double, binf As Double


        Dim n1 As Integer

        ' Sums one term per Site row in powers of (7.1 − P/16530000) and (1386/TK − 1.222).
        ' Multiplying by 18.01528, the molar mass of water, puts binf on a per-kmol basis to match
        ' 8314.4 J/(kmol·K).
        For n1 = 0 To 33

            binf = binf + -(461.526 * TK / 16530000) * Site(n1, 2) * Site(n1, 0) * (7.1 - P / 16530000) _
                   ^ (Site(n1, 0) - 1) * ((1386 / TK) - 1.222) ^ Site(n1, 1)
        Next
        binf = binf * 18.01528
        Dim binfExp, bsuper, c0, c1, c2, c3, c4, c5 As Double
        c0 = 31.831763 - 719.51195 / TK - 6538137 / (TK ^ 2) + 1592982800 / (TK ^ 3) _
            - 255888420000 / (TK ^ 4) + 22300382000000 / (TK ^ 5) - 827934650000000 / (TK ^ 6)
        c1 = 1297.5378 + 46021.328 / TK + 40813154 / (TK ^ 2) - 3202391000 / (TK ^ 3) _
             + 229647850000 / (TK ^ 4) - 5368346700000 / (TK ^ 5) - 211839150000000 / (TK ^ 6)
        c2 = -4965.8164 + 18191886 / TK - 29201399505.8 / (TK ^ 2) + 27032989000000 / (TK ^ 3) _
             - 1.6045262E+16 / (TK ^ 4) + 6.3750397E+18 / (TK ^ 5) _
             - 1.7206027E+21 / (TK ^ 6) + 3.1222306E+23 / (TK ^ 7) _
             - 3.6643847E+25 / (TK ^ 8) + 2.5256562E+27 / (TK ^ 9) _
             - 7.929348E+28 / (TK ^ 10)

        c3 = -(10 ^ 6 * Exp(-6.566276606 + 0.3894679516 * TK - 0.0034281020537 * TK ^ 2 _
                        + 0.00001333924918 * TK ^ 3 - 0.00000002726404078 * TK ^ 4 _
                        + 0.00000000002839369136 * TK ^ 5 - 1.18911433E-14 * TK ^ 6))
        bsuper = (32.366097 - 14113.8 / TK - 1244535 / (TK ^ 2)) + -2348789000.0 / (TK ^ 4)

        c4 = 482.737 + 105678 / TK - 65639400 / (TK ^ 2) + 29444200000.0 / (TK ^ 3) - 3193170000000.0 / (TK ^ 4)
        c5 = -1000000.0 * Exp(-10.72887 + 3478.04 / TK - 383383 / (TK ^ 2) + 33406000 / (TK ^ 3))

        Dim s1 As Double
        ' Newton iteration from s1 = 0.99999999. The F1 terms sum to the residual and the deltaF
        ' terms to its derivative, and s1 moves by their ratio, for at most 101 passes.
        s1 = 0.99999999
        Dim nn As Integer
        For n = 0 To 100
            F1(0) = -Log((P - s1 * P) / Ps)
            F1(1) = ((1 + beta * Ps) * (P - Ps) - beta * (P ^ 2 - Ps ^ 2) / 2) / _
                    (8314.4 * TK) * binf
            F1(2) = Log(1 - fdp * s1 * P)
            F1(3) = s1 ^ 2 * P / (8314.4 * TK) * c0 / 1000
            F1(4) = -(2 * s1 ^ 2 * P / (8314.4 * TK)) * (bsuper) / 1000
            F1(5) = -((P - Ps - s1 ^ 2 * P) / (8314.4 * TK)) * c2 / 1000
            F1(6) = s1 ^ 3 * P ^ 2 / (8314.4 * TK) ^ 2 * c1 / 1000000
            F1(7) = 3 * s1 ^ 2 * (1 - 2 * s1) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * c4 _
                    / 1000000
            F1(8) = -(3 * s1 ^ 2 * (1 - s1) * P ^ 2 / (8314.4 * TK) ^ 2) * c5 / 1000000
            F1(9) = -(((1 + 2 * s1) * (1 - s1) ^ 2 * P ^ 2 - Ps ^ 2) / (2 * (8314.4 * TK) ^ 2)) * c3 _
                    / 1000000
            F1(10) = -(s1 ^ 2 * (1 - 3 * s1) * (1 - s1) * P ^ 2 / (8314.4 * TK) ^ 2) * c0 * c2 _
                     / 1000000
            F1(11) = -(2 * s1 ^ 3 * (2 - 3 * s1) * P ^ 2 / (8314.4 * TK) ^ 2) * c0 * bsuper _
                     / 1000000
            F1(12) = (6 * s1 ^ 2 * (1 - s1) ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2) * c2 * bsuper _
                     / 1000000
            F1(13) = -(3 * s1 ^ 4 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * c0 ^ 2 / 1000000
            F1(14) = -(2 * s1 ^ 2 * (1 - s1) * (1 - 3 * s1) * P ^ 2 / (8314.4 * TK) ^ 2) * bsuper ^ 2 _
                     / 1000000
            F1(15) = -((Ps ^ 2 - (1 + 3 * s1) * (1 - s1) ^ 3 * P ^ 2) / (2 * (8314.4 * TK) ^ 2)) * c2 ^ 2 _
                     / 1000000
            ' deltaF(1) is zero because F1(1) does not contain s1.
            deltaF(0) = P / Ps / ((P - s1 * P) / Ps)
            deltaF(1) = 0
            deltaF(2) = -fdp * P / (1 - fdp * s1 * P)
            deltaF(3) = 2 * s1 * P / (8314.4 * TK) * c0 / 1000
            deltaF(4) = -(4 * s1 * P / (8314.4 * TK)) * (bsuper) / 1000
            deltaF(5) = 2 * s1 * P / (8314.4 * TK) ^ 2 * c2 / 1000
            deltaF(6) = 3 * s1 ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * c1 / 1000000
            deltaF(7) = (6 * s1 - 18 * s1 ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * c4 _
                        / 1000000
            deltaF(8) = -((6 * s1 - 9 * s1 ^ 2) * P ^ 2 / (8314.4 * TK) ^ 2) * c5 / 1000000
            deltaF(9) = -((6 * s1 + 6 * s1 ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * c3 / 1000000
            deltaF(10) = -((2 * s1 - 12 * s1 ^ 2 + 12 * s1 ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * c0 * c2 _
                         / 1000000
            deltaF(11) = -((12 * s1 ^ 2 - 24 * s1 ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * c0 * bsuper _
                         / 1000000
            deltaF(12) = (12 * s1 - 36 * s1 ^ 2 + 24 * s1 ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2 * c2 * bsuper _
                         / 1000000
            deltaF(13) = -(12 * s1 ^ 3 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * c0 ^ 2 / 1000000
            deltaF(14) = -((4 * s1 - 24 * s1 ^ 2 + 24 * s1 ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * bsuper ^ 2 _
                         / 1000000
            deltaF(15) = (-1 - 18 * s1 + 24 * s1 ^ 2 - 12 * s1 ^ 3) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) _
                         * c2 ^ 2 / 1000000

            ' temp and binfExp are cleared only before another pass, so on exit they hold the last
            ' pass's sums.
            For nn = 0 To 15
                temp = F1(nn) + temp
                binfExp = deltaF(nn) + binfExp
            Next nn
            If (temp / binfExp) < 10 ^ -9 Then
                Exit For
            Else
                s1 = s1 - (temp / binfExp)
                temp = 0
                binfExp = 0
            End If
        Next n
        ' The exponent sums F1(1) to F1(15) and leaves out F1(0).
        temp = 0
        For nn = 1 To 15
            temp = F1(nn) + temp
        Next nn
        f = Exp(temp)
    End Function


    'TK (K)
    'Ps (Pa)

    Public Function DewPoint(ByVal TK As Double, ByVal Ps As Double, _
                              ByVal RH As Double, ByVal fdp As Double) As Double
        ' Dew point in kelvin from the vapour pressure Ps × RH in Pa; Calculs subtracts 273.15.
        ' The branch is chosen by the dry-bulb TK, not by the dew point.
        Dim TD, Tinf, PinfH, A7, B7, C7 As Double

        'Dew Point Estimation
        PinfH = (Ps * RH)
        Dim T2, T3, T4, T5 As Double
        '-40 & 0 oC
        If TK < 273.15 Then
            ' Below 273.15 K dry bulb, a rational fit in the vapour pressure.
            T2 = 218.5491001 + 18.87696976 * PinfH + 0.1267795603 * PinfH ^ 2
            T3 = 0.00006930120200000001 * PinfH ^ 3
            T4 = 0.07705667622 * PinfH + 0.00046927757220000004 * PinfH ^ 2
            T5 = 0.0000002231164719 * PinfH ^ 3
            TD = (T2 + T3) / (1 + T4 + T5)
        Else
            ' Otherwise the IF97 backward saturation-temperature equation in powers of p^(1/4),
            ' with p in MPa; the quadratic root is taken for Tinf and then for TD.
            A7 = (PinfH / (10 ^ 6)) ^ (1 / 2) - 17.0738469 * (PinfH / (10 ^ 6)) ^ (1 / 4) + _
                 14.9151086
            B7 = 1167.05215 * (PinfH / (10 ^ 6)) ^ (1 / 2) + 12020.8247 * (PinfH / (10 ^ 6)) ^ (1 / _
                  4) - 4823.26574
            C7 = -724213.167 * (PinfH / (10 ^ 6)) ^ (1 / 2) - 3232555.03 * (PinfH / (10 ^ 6)) ^ (1 / _
                  4) + 405113.405
            Tinf = -2 * C7 / (B7 + (B7 ^ 2 - 4 * A7 * C7) ^ (1 / 2))
            TD = (650.175348 + Tinf - ((650.175348 + Tinf) ^ 2 - 4 * (650.175348 * Tinf - 0.238555576)) ^ (1 / 2)) / 2
        End If

        Return TD
    End Function

    'Calcul de la Valeur Enthalpy de l'Air Humide / Temperature Seche

    Public Function Enthalpy(ByVal TC As Double, ByVal W As Double) As Double
        ' kJ per kg of dry air; 20 °C and W = 0.01 give 20.12 + 0.01 × 2537.1 ≈ 45.49.
        Dim Result As Double
        Result = 1.006 * TC + W * (2501 + 1.805 * TC)
        Return Result
    End Function

    ''' <summary>
    ''' Tests are ordered: an inlet below the set point returns 12 before the condensing test (20),
    ''' and only then is the leaving temperature compared for 11 or 10.
    ''' </summary>
    Private Function CaseID(ByVal T3f As Double, ByVal T4f As Double, _
                    ByVal T3DewF As Double, ByVal TSetF As Double) As Integer

        If (T3f < TSetF) Then     '                   Winter design
            CaseID = 12
        ElseIf (T3DewF > T4f) Then     '        Condensing between coils
            CaseID = 20
        ElseIf (T4f < TSetF) Then     '                   Summer design
            CaseID = 11
        Else     '                   Summer off design
            CaseID = 10
        End If
    End Function


    ''' <summary>
    ''' Fin, coating and condensation factors grow with fin density. Weight factors grow with both
    ''' fin density and rows, for rows 1 to 8.
    ''' </summary>
    Public Sub InitFacteurs()
        CorFinG(0) = 0.88
        CorFinG(1) = 0.93
        CorFinG(2) = 0.97
        CorFinG(3) = 1

        CorCoatingG(0) = 1.04
        CorCoatingG(1) = 1.06
        CorCoatingG(2) = 1.07
        CorCoatingG(3) = 1.09

        CorCondG(0) = 1.16
        CorCondG(1) = 1.23
        CorCondG(2) = 1.3
        CorCondG(3) = 1.37

        CorWeight(0, 1) = 0.31 : CorWeight(0, 2) = 0.41 : CorWeight(0, 3) = 0.54 : CorWeight(0, 4) = 0.72
        CorWeight(0, 5) = 0.87 : CorWeight(0, 6) = 1.04 : CorWeight(0, 7) = 1.19 : CorWeight(0, 8) = 1.35
        CorWeight(1, 1) = 0.32 : CorWeight(1, 2) = 0.42 : CorWeight(1, 3) = 0.57 : CorWeight(1, 4) = 0.77
        CorWeight(1, 5) = 0.92 : CorWeight(1, 6) = 1.12 : CorWeight(1, 7) = 1.28 : CorWeight(1, 8) = 1.45
        CorWeight(2, 1) = 0.34 : CorWeight(2, 2) = 0.44 : CorWeight(2, 3) = 0.61 : CorWeight(2, 4) = 0.8
        CorWeight(2, 5) = 0.97 : CorWeight(2, 6) = 1.17 : CorWeight(2, 7) = 1.34 : CorWeight(2, 8) = 1.52
        CorWeight(3, 1) = 0.35 : CorWeight(3, 2) = 0.45 : CorWeight(3, 3) = 0.63 : CorWeight(3, 4) = 0.82
        CorWeight(3, 5) = 1 : CorWeight(3, 6) = 1.21 : CorWeight(3, 7) = 1.39 : CorWeight(3, 8) = 1.58
    End Sub

    ''' <summary>
    ''' Bisection between −40 and 200 °C for the wet-bulb TW whose humidity ratio from the
    ''' psychrometric wet-bulb relation matches W. It stops at a relative error of 1e-5 or after
    ''' 1001 passes, and the pressure follows the same FlagStd and Elevation rule as Calculs.
    ''' </summary>
    Public Function Wetbulb(ByVal TC As Double, ByVal W As Double) As Double
        Dim PArim, TAinf, TAsup, RW1, XW1, PW1, TW, WTW1, Stopp As Double
        If FlagStd Then
            PArim = 101325
        Else
            PArim = 101325 * (1 - (0.0000225577 * Elevation)) ^ 5.2559
        End If

        TAinf = -40
        TAsup = 200
        Stopp = 0
        Do
            'Bissection
            TW = (TAsup - TAinf) / 2 + TAinf
            'Saturation Pressure Ps
            PW1 = Ps(TW + 273.15)

            'Facteur d'augmentation
            RW1 = f(TC, PArim, TC + 273.15, PW1)
            ' Factors below 1 are raised to 1.
            If RW1 < 1 Then RW1 = 1
            'Humidite Absolue
            XW1 = 0.622107 * RW1 * PW1 / (PArim - RW1 * PW1)
            WTW1 = ((2501 - 2.381 * TW) * XW1 - 1.006 * (TC - TW)) / (2501 + 1.805 * TC - 4.186 * TW)
            ' A computed ratio below W moves the lower bound up, otherwise the upper bound comes
            ' down.
            If WTW1 < W Then
                TAinf = TW
            Else
                TAsup = TW
            End If

            'Fin Wet Bulb
            If Abs(W - WTW1) / W < 0.00001 Then
                Exit Do
            End If
            ' With W = 0 the relative test divides by zero and never passes, so all 1001 passes
            ' run.
            Stopp = Stopp + 1

        Loop While Stopp <= 1000
        Wetbulb = TW
    End Function

    ''' <summary>
    ''' Converts kg/kg to grains per pound, since 0.0001429 ≈ 1/7000; W = 0.01 gives about 70.
    ''' </summary>
    Function Grain(ByVal W As Double) As Double
        Grain = W / 0.0001429
    End Function

    ''' <summary>
    ''' Solves the case where the T3 stream condenses. Each pass re-runs Effectiveness with the
    ''' current RD and compares the T1 stream's sensible gain with the T3 stream's sensible drop to
    ''' its dew point. The remainder, as an enthalpy drop, goes to TDHC for the saturated leaving
    ''' temperature, and RD is averaged with the resulting temperature-drop ratio. All arguments are
    ''' ByRef, so the caller's temperatures, W4, RD and loads are rewritten.
    ''' </summary>
    Public Sub T4Cond(ByRef scfms As Double, ByRef RD As Double, ByRef sfvel As _
                                       Double, ByRef E3Sat As Double, ByRef W3 As Double, _
                              ByRef Dew3 As Double, ByRef qSsImp2 As Double, ByRef qSeImp2 _
                              As Double, ByRef W4 As Double, ByRef fpi As Integer, _
                              ByRef Row As Integer, ByRef T1C As Double, _
                              ByRef T3C As Double, ByRef T2C As Double, ByRef T4C As Double, ByRef DhDewM As Double, ByRef scfme As Double, ByRef P As _
                              Double)

        Dim LoopEs As Integer = 0
        Dim DhDew As Double, TDHCx As Double, RTempDis1 As Double

        Do
            LoopEs = LoopEs + 1


            Call Effectiveness(RD, fpi, Row, sfvel, Refrigerant)
            T4C = T3C - SEffece * (T3C - T1C) / 100
            T2C = T1C + SEffecs * (T3C - T1C) / 100

            'Verifier le critere de la conservation de l'energie

            qSsImp2 = 1.08 * scfms * (Cls.CtoF(T2C) - Cls.CtoF(T1C))
            ' Sensible heat the T3 stream can give before reaching its dew point, in Btu/h.
            qSeImp2 = 1.08 * scfme * (Cls.CtoF(T3C) - Cls.CtoF(Dew3))

            ' Dividing Btu/h by 4.494 × cfm gives Btu per lb of air, and × 2.33 (about 2.326 kJ/kg
            ' per Btu/lb) matches Enthalpy's units.
            DhDew = (qSsImp2 - qSeImp2) / (4.494 * scfme)
            DhDewM = DhDew * 2.33
            ' No heat left for condensing: T4C stands and W4 stays equal to W3.
            If DhDewM <= 0 Then
                TDHCx = T4C
                W4 = W3
                Exit Do

            End If
            ' Searches between the current T4C and the dew point; W4 receives the saturated
            ' humidity at the result.
            TDHCx = TDHC(E3Sat, DhDewM, T4C, Dew3, W4, P)

            ' Ratio of the T3 stream's drop to the T1 stream's rise; averaging it into RD damps
            ' the update.
            RTempDis1 = (T3C - TDHCx) / (T2C - T1C)

            RD = (RD + RTempDis1) / 2
            ' Caps the loop at 31 passes, the other exit being a change under 10% of RD.
            If LoopEs > 30 Then

                Exit Do
            End If

        Loop Until Abs(RTempDis1 - RD) / RD < 0.1


        ' The leaving temperature becomes the saturated one, and the T3 load is set equal to the
        ' T1 load.
        T4C = TDHCx
        qSeImp2 = qSsImp2

    End Sub

    ''' <summary>
    ''' Mirror of T4Cond for a condensing T1 stream. The T3 stream's sensible gain, less the T1
    ''' stream's drop to its dew point, sets the enthalpy drop, and TDHC searches between T2C and
    ''' the dew point.
    ''' </summary>
    Public Sub T2Cond(ByRef scfms As Double, ByRef RD As Double, ByRef sfvel As _
                                       Double, ByRef E1Sat As Double, ByRef W1 As Double, _
                              ByRef Dew1 As Double, ByRef qSsImp2 As Double, ByRef qSeImp2 _
                              As Double, ByRef W2 As Double, ByRef fpi As Integer, _
                              ByRef Row As Integer, ByRef T1C As Double, _
                              ByRef T3C As Double, ByRef T2C As Double, ByRef T4C As Double, ByRef DhDewM As Double, ByRef scfme As Double, ByRef P As _
                              Double)


        Dim Loop2 As Integer = 0
        Dim DhDew As Double, TDHCx As Double, RTempDis1 As Double

        Do
            Loop2 = Loop2 + 1

            Call Effectiveness(RD, fpi, Row, sfvel, Refrigerant)

            T4C = T3C - SEffece * (T3C - T1C) / 100
            T2C = T1C + SEffecs * (T3C - T1C) / 100

            'Verifier le critere de la conservation de l'energie

            qSsImp2 = 1.08 * scfms * (Cls.CtoF(T1C) - Cls.CtoF(Dew1))
            qSeImp2 = 1.08 * scfme * (Cls.CtoF(T4C) - Cls.CtoF(T3C))

            ' The enthalpy drop here is per unit of the T1 flow.
            DhDew = (qSeImp2 - qSsImp2) / (4.494 * scfms)
            DhDewM = DhDew * 2.33

            If DhDewM <= 0 Then
                TDHCx = T2C
                W2 = W1
                Exit Do
            End If
            TDHCx = TDHC(E1Sat, DhDewM, T2C, Dew1, W2, P)

            RTempDis1 = (T3C - T4C) / (TDHCx - T1C)

            RD = (RD + RTempDis1) / 2

            If Loop2 > 30 Then
                Exit Do
            End If

        Loop Until Abs(RTempDis1 - RD) / RD < 0.1

        T2C = TDHCx
        qSsImp2 = qSeImp2

    End Sub

    ''' <summary>
    ''' Bisection for the temperature between Tmin and Tmax where saturated air's enthalpy equals
    ''' HDew − Dh. Wnew returns the saturated humidity ratio at that temperature, which passes out
    ''' to the caller's W4 or W2.
    ''' </summary>
    Private Function TDHC(ByVal HDew As Double, ByVal Dh As Double, ByVal Tmin As _
                          Double, ByVal Tmax As Double, ByRef Wnew As Double, ByVal P As Double) As Double

        Dim TempDis2, InVIsup, UpTAC, DownTAC, Tak, Step1, _
              Hnew, Psl, Epsil As Double
        Dim dbAT, DbAC As Double, NStop As Integer = 0, MaxN As Integer = 100

        Epsil = 0.001


        UpTAC = Tmin
        DownTAC = Tmax

        InVIsup = HDew - Dh
        Do
            NStop = NStop + 1
            ' When Tmax is not above Tmin, Step1 is at most zero, so the loop ends after one pass
            ' with the midpoint.
            Step1 = DownTAC - UpTAC
            dbAT = UpTAC + Step1 / 2

            'Saturation Pressure Ps
            DbAC = 273.16 + dbAT
            Psl = Ps(DbAC)

            Tak = f(dbAT, P, DbAC, Psl)
            Wnew = WfromRH(1, Tak, Psl, P)
            Hnew = Enthalpy(dbAT, Wnew)

            ' A saturated enthalpy above the target moves the upper bound down.
            If Hnew > InVIsup Then
                DownTAC = dbAT
            Else
                UpTAC = dbAT
            End If

            ' Caps the search at 101 passes; the other exits are a bracket under 0.001 °C or a
            ' relative enthalpy error under 0.001.
            If NStop > MaxN Then
                TempDis2 = TempDis2 + NStop
                Exit Do
            End If

        Loop While Not (Step1 < Epsil Or Abs((Hnew - InVIsup) / InVIsup) < _
                           Epsil)
        TDHC = dbAT

    End Function

    ''' <summary>
    ''' Humidity ratio from RH via the degree of saturation. XW is the saturation ratio with the
    ''' enhancement factor, and 0.622107 is the water-to-air mass ratio. RH 1 returns XW and RH 0
    ''' returns 0.
    ''' </summary>
    Private Function WfromRH(ByVal RH As Double, ByVal f As Double, ByVal Ps As _
                                 Double, ByVal P As Double) As Double
        'Humidity Absolue
        Dim XW, fdp As Double

        XW = 0.622107 * f * Ps / (P - f * Ps)
        fdp = RH / (1 + (1 - RH) * XW / 0.622107)

        Return fdp * XW

    End Function

    ''' <summary>
    ''' Inverse of WfromRH: W/XW is the degree of saturation, converted back to relative humidity;
    ''' values above 1 mean supersaturation, which Calculs clamps.
    ''' </summary>
    Private Function RelativeHumidity(ByVal W As Double, ByVal f As Double, ByVal Ps As Double, ByVal P As Double) As Double
        'Humidity Absolue
        Dim XW, fdp As Double

        XW = 0.622107 * f * Ps / (P - f * Ps)

        fdp = W / XW
        RelativeHumidity = fdp / (1 - (1 - fdp) * (f * Ps) / P)

    End Function

End Class
