Public Class ClsWheel
    ''' <summary>
    ''' Unit converter, used only by MakeModelNo to put the diameter into the model string.
    ''' </summary>
    Dim cls As New clsConvertion
    ''' <summary>
    ''' Shorter value of pi used for the half-face areas; the purge and OACF formulas use a
    ''' full-precision literal instead.
    ''' </summary>
    Const Pi As Double = 3.14159265
#Region "Declarations Privees"
    ''' <summary>
    ''' Interpolation weight shared by the corrugation blocks of Calculs: 0 at a supply inlet of 2
    ''' °C and 1 at 24 °C. It is meaningful only right after being set there.
    ''' </summary>
    Dim X As Double
    Private VarFlagStd As Boolean
    Private VarElevation As Double
    Private Varcfms As Double
    Private Varcfme As Double
    Private VarT1C As Double
    Private VarT3C As Double
    Private VarRH1 As Double
    Private VarRH3 As Double
    Private VarD As Double
    Private VarDesiccant As DesiccantType ' 0 pour 3A
    Private VarSP1 As Double
    Private VarSP3 As Double
    Private VarAsPurge As Boolean
    Private VarFieldInsta As Boolean
    Private VarIsSensible As Boolean
    ''' <summary>
    ''' Purge sector in degrees. EATR has cases only for whole values 0 to 11, so any other angle
    ''' leaves EATR at its previous value.
    ''' </summary>
    Private VarPurgeAngle As Integer
    ''' <summary>
    ''' Both input and result: Calculs may replace it with the speed solved from SEffecVFD, and the
    ''' passive path replaces it with the searched or clamped speed.
    ''' </summary>
    Private VarRPM As Double
    Private VarParallel As Boolean
    Private VarEATR_OACF As Boolean
    ''' <summary>
    ''' Target sensible effectiveness in percent. When it is positive and RPM is below 18, Calculs
    ''' solves RPM from it before derating.
    ''' </summary>
    Private VarSEffecVFD As Double
    ''' <summary>
    ''' Stored as Integer, so a Double assigned through Corrugation is rounded by the implicit
    ''' conversion.
    ''' </summary>
    Private VarCorrugation As Integer
    Private VarPassive As Boolean
    ''' <summary>
    ''' Used in passive mode only: True runs at the entered RPM, False searches RPM between 0.05 and
    ''' 0.45 for the largest moisture removal.
    ''' </summary>
    Private VarCheckBoxRPM As Boolean

    'pour calculs
    Private Varfvels As Double
    Private Varfvele As Double
    Private VarSEffec As Double
    Private VarLEffec As Double
    Private VarTEffec As Double
    Private VarT2C As Double
    Private VarT4C As Double
    Private VarRH2 As Double
    Private VarRH4 As Double
    Private VarE1 As Double
    Private VarE2 As Double
    Private VarE3 As Double
    Private VarE4 As Double
    ''' <summary>
    ''' Condensate mass flow in kg/s, set when a leaving stream saturates in the active path.
    ''' Otherwise it keeps its previous value, except that the parallel branch sets it to 0.
    ''' </summary>
    Private VarCond As Double
    Private VarAPDs As Double
    Private VarAPDe As Double

    Private VarqS As Double
    Private VarqL As Double
    Private VarqT As Double
    Private VarWeight As Double

    ''' <summary>
    ''' Read as the purge flow mixed into the exhaust during Calculs, then overwritten near the end
    ''' with the newly computed purge flow, so the mixing uses whatever value was present before the
    ''' call.
    ''' </summary>
    Private Varcfmpurge As Double

    ''' <summary>
    ''' Set to True when the leaving exhaust is below 0 °C with RH above 85%; nothing in this class
    ''' sets it back to False.
    ''' </summary>
    Private VarFlagFrost As Boolean
    Private VarW1 As Double
    Private VarW2 As Double
    Private VarW3 As Double
    Private VarW4 As Double
#End Region
#Region "Declarations Privees"
    Private varEATR As Double
    Private varOACF As Double
    Private VarErr As Boolean = False
    ''' <summary>
    ''' Some checks assign the message and others append to it with line breaks, so after Calculs it
    ''' holds the last assigned message plus anything appended after it.
    ''' </summary>
    Private VarErrMsg As String = ""
    ''' <summary>
    ''' Rebuilt by MakeModelNo at the start of every Calculs call.
    ''' </summary>
    Private VarModel As String = ""
    Private VarFieldInstall As Boolean = False
#End Region
#Region "Declarations Publique"
    Private VarCfmOACF As Double
    Private VarDLLVersion As String
    ''' <summary>
    ''' Formats the assembly version as major.minor with a two-digit minor; for example, version 3.7
    ''' gives "3.07".
    ''' </summary>
    Public Sub New()
        VarDLLVersion = $"{My.Application.Info.Version.Major}.{My.Application.Info.Version.Minor:00}"
    End Sub
#End Region

    ''' <summary>
    ''' When True, Calculs uses sea-level pressure and 1.2 kg/m3 for both streams and takes the
    ''' flows as already standard. Calculs forces it to False for any nonzero elevation.
    ''' </summary>
    Public Property FlagStd As Boolean
        Get
            FlagStd = VarFlagStd
        End Get
        Set(value As Boolean)
            VarFlagStd = value
        End Set
    End Property

    ''' <summary>
    ''' Elevation in metres, fed into the barometric formula in Calculs and Wetbulb. Any nonzero
    ''' value, positive or negative, switches Calculs to non-standard air.
    ''' </summary>
    Public Property Elevation As Double
        Get
            Elevation = VarElevation
        End Get
        Set(value As Double)
            VarElevation = value
        End Set
    End Property
    ''' <summary>
    ''' Supply airflow in cfm at actual conditions; it drives the face velocity and the mass flow
    ''' Vs1. cfme is the exhaust counterpart.
    ''' </summary>
    Public Property cfms As Double
        Get
            cfms = Varcfms
        End Get
        Set(value As Double)
            Varcfms = value
        End Set
    End Property
    Public Property cfme As Double
        Get
            cfme = Varcfme
        End Get
        Set(value As Double)
            Varcfme = value
        End Set
    End Property
    ''' <summary>
    ''' Supply inlet dry bulb in °C. Calculs flags values outside -40 to 50, while Calculs_Passive
    ''' clamps it to 4–22.5 and writes the clamped value back.
    ''' </summary>
    Public Property T1C As Double
        Get
            T1C = VarT1C
        End Get
        Set(value As Double)
            VarT1C = value
        End Set
    End Property
    ''' <summary>
    ''' Exhaust or regeneration inlet dry bulb in °C; the passive path clamps it to 18–42 in place.
    ''' </summary>
    Public Property T3C As Double
        Get
            T3C = VarT3C
        End Get
        Set(value As Double)
            VarT3C = value
        End Set
    End Property

    ''' <summary>
    ''' Percent from 0 to 100 for the caller. Calculs divides it by 100 before use and multiplies it
    ''' back at the end, so code running inside Calculs, including Calculs_Passive, sees a fraction.
    ''' </summary>
    Public Property RH1 As Double
        Get
            RH1 = VarRH1
        End Get
        Set(value As Double)
            VarRH1 = value
        End Set
    End Property

    Public Property RH3 As Double
        Get
            RH3 = VarRH3
        End Get
        Set(value As Double)
            VarRH3 = value
        End Set
    End Property

    Public Property Desiccant As DesiccantType
        Get
            Desiccant = VarDesiccant
        End Get
        Set(value As DesiccantType)
            VarDesiccant = value
        End Set
    End Property
    ''' <summary>
    ''' 0, 1 or 2 selects the flute height and base, the fit coefficients, the pressure-drop
    ''' factors, the weight tables and the model suffix; other values match no case.
    ''' </summary>
    Public Property Corrugation As Double
        Get
            Corrugation = VarCorrugation
        End Get
        Set(value As Double)
            VarCorrugation = value
        End Set
    End Property

    ''' <summary>
    ''' Wheel diameter in millimetres. Calculs rounds D/25.4 to whole inches, and only 48, 54, 62,
    ''' 70, 78, 84, 88, 96, 108, 120 and 132 have area and weight entries.
    ''' </summary>
    Public Property D As Double
        Get
            D = VarD
        End Get
        Set(value As Double)
            VarD = value
        End Set
    End Property

    ''' <summary>
    ''' Supply static pressure in Pa; dividing by 250 gives the in. wg values used by the purge,
    ''' EATR and OACF fits. When SP1 and SP3 are both 0, the pressure-differential range check is
    ''' skipped.
    ''' </summary>
    Public Property SP1 As Double
        Get
            SP1 = VarSP1
        End Get
        Set(value As Double)
            VarSP1 = value
        End Set
    End Property
    Public Property SP3 As Double
        Get
            SP3 = VarSP3
        End Get
        Set(value As Double)
            VarSP3 = value
        End Set
    End Property

    ''' <summary>
    ''' Used only together with a positive PurgeAngle, to raise an error when the pressure
    ''' differential is negative; the purge flow itself depends on PurgeAngle alone.
    ''' </summary>
    Public Property AsPurge As Boolean
        Get
            AsPurge = VarAsPurge
        End Get
        Set(value As Boolean)
            VarAsPurge = value
        End Set
    End Property
    ''' <summary>
    ''' Selects the "I4R-" model prefix and adds the field-install weight. FieldInstall is a
    ''' separate flag that these calculations do not read.
    ''' </summary>
    Public Property FieldInsta As Boolean
        Get
            FieldInsta = VarFieldInsta
        End Get
        Set(value As Boolean)
            VarFieldInsta = value
        End Set
    End Property
    ''' <summary>
    ''' Forces latent effectiveness to 0 in the active path and gives the "S" model string,
    ''' overriding the desiccant-based name.
    ''' </summary>
    Public Property IsSensible As Boolean
        Get
            IsSensible = VarIsSensible
        End Get
        Set(value As Boolean)
            VarIsSensible = value
        End Set
    End Property

    Public Property RPM As Double
        Get
            RPM = VarRPM
        End Get
        Set(value As Double)
            VarRPM = value
        End Set
    End Property
    Public Property PurgeAngle As Integer
        Get
            PurgeAngle = VarPurgeAngle
        End Get
        Set(value As Integer)
            VarPurgeAngle = value
        End Set
    End Property
    ''' <summary>
    ''' Active path only: converts the counterflow effectiveness to a parallel-flow value and
    ''' recomputes states 2 and 4.
    ''' </summary>
    Public Property Parallel As Boolean
        Get
            Parallel = VarParallel
        End Get
        Set(value As Boolean)
            VarParallel = value
        End Set
    End Property
    ''' <summary>
    ''' When False, Calculs reports EATR 0, OACF 1 and no extra outside-air flow.
    ''' </summary>
    Public Property EATR_OACF As Boolean
        Get
            EATR_OACF = VarEATR_OACF
        End Get
        Set(value As Boolean)
            VarEATR_OACF = value
        End Set
    End Property
    Public Property SEffecVFD As Double
        Get
            SEffecVFD = VarSEffecVFD
        End Get
        Set(value As Double)
            VarSEffecVFD = value
        End Set
    End Property

    ''' <summary>
    ''' When True, Calculs_Passive produces the thermal results instead of the NTU fits.
    ''' </summary>
    Public Property Passive As Boolean
        Get
            Passive = VarPassive
        End Get
        Set(value As Boolean)
            VarPassive = value
        End Set
    End Property
    Public Property CheckBoxRPM As Boolean
        Get
            CheckBoxRPM = VarCheckBoxRPM
        End Get
        Set(value As Boolean)
            VarCheckBoxRPM = value
        End Set
    End Property

    'pour calculs
    Public Property fvels As Double
        Get
            fvels = Varfvels
        End Get
        Set(value As Double)
            Varfvels = value
        End Set
    End Property

    ''' <summary>
    ''' fvels and fvele hold velocities in fpm while Calculs runs; its last step converts them to
    ''' m/s (multiplying by 0.00508).
    ''' </summary>
    Public Property fvele As Double
        Get
            fvele = Varfvele
        End Get
        Set(value As Double)
            Varfvele = value
        End Set
    End Property

    ''' <summary>
    ''' Sensible effectiveness in percent; in the passive path it is (T2C - T1C)/(T3C - T1C)×100.
    ''' </summary>
    Public Property SEffec As Double
        Get
            SEffec = VarSEffec
        End Get
        Set(value As Double)
            VarSEffec = value
        End Set
    End Property
    ''' <summary>
    ''' Percent in the active path. In the passive path it holds grains of moisture removed per
    ''' pound of dry air, (W1 - W2)×7000.
    ''' </summary>
    Public Property LEffec As Double
        Get
            LEffec = VarLEffec
        End Get
        Set(value As Double)
            VarLEffec = value
        End Set
    End Property

    ''' <summary>
    ''' Total effectiveness in percent, built from enthalpies in the active path. Calculs replaces
    ''' it with a sensible/latent blend when it falls outside the LEffec–SEffec range.
    ''' </summary>
    Public Property TEffec As Double
        Get
            TEffec = VarTEffec
        End Get
        Set(value As Double)
            VarTEffec = value
        End Set
    End Property


    ''' <summary>
    ''' Dry bulbs in °C of the leaving supply (state 2) and, below, of the leaving exhaust (state
    ''' 4).
    ''' </summary>
    Public Property T2C As Double
        Get
            T2C = VarT2C
        End Get
        Set(value As Double)
            VarT2C = value
        End Set
    End Property
    Public Property T4C As Double
        Get
            T4C = VarT4C
        End Get
        Set(value As Double)
            VarT4C = value
        End Set
    End Property

    Public Property RH2 As Double
        Get
            RH2 = VarRH2
        End Get
        Set(value As Double)
            VarRH2 = value
        End Set
    End Property
    Public Property RH4 As Double
        Get
            RH4 = VarRH4
        End Get
        Set(value As Double)
            VarRH4 = value
        End Set
    End Property

    ''' <summary>
    ''' E1–E4 are moist-air enthalpies in kJ per kg of dry air, computed by Enthalpy.
    ''' </summary>
    Public Property E1 As Double
        Get
            E1 = VarE1
        End Get
        Set(value As Double)
            VarE1 = value
        End Set
    End Property

    Public Property E2 As Double
        Get
            E2 = VarE2
        End Get
        Set(value As Double)
            VarE2 = value
        End Set
    End Property
    Public Property E3 As Double
        Get
            E3 = VarE3
        End Get
        Set(value As Double)
            VarE3 = value
        End Set
    End Property

    Public Property E4 As Double
        Get
            E4 = VarE4
        End Get
        Set(value As Double)
            VarE4 = value
        End Set
    End Property

    Public Property Cond As Double
        Get
            Cond = VarCond
        End Get
        Set(value As Double)
            VarCond = value
        End Set
    End Property

    ''' <summary>
    ''' Wheel pressure drop on the supply side in Pa. If either side exceeds 375 Pa, Calculs stops
    ''' right after setting the error.
    ''' </summary>
    Public Property APDs As Double
        Get
            APDs = VarAPDs
        End Get
        Set(value As Double)
            VarAPDs = value
        End Set
    End Property
    Public Property APDe As Double
        Get
            APDe = VarAPDe
        End Get
        Set(value As Double)
            VarAPDe = value
        End Set
    End Property

    ''' <summary>
    ''' qS and qL are in W and signed, negative when the supply is cooled or dried; qT adds their
    ''' magnitudes.
    ''' </summary>
    Public Property qS As Double
        Get
            qS = VarqS
        End Get
        Set(value As Double)
            VarqS = value
        End Set
    End Property
    Public Property qL As Double
        Get
            qL = VarqL
        End Get
        Set(value As Double)
            VarqL = value
        End Set
    End Property
    Public Property qT As Double
        Get
            qT = VarqT
        End Get
        Set(value As Double)
            VarqT = value
        End Set
    End Property

    ''' <summary>
    ''' Wheel weight in kg, taken from pound tables divided by 2.2.
    ''' </summary>
    Public Property Weight As Double
        Get
            Weight = VarWeight
        End Get
        Set(value As Double)
            VarWeight = value
        End Set
    End Property

    Public Property cfmpurge As Double
        Get
            cfmpurge = Varcfmpurge
        End Get
        Set(value As Double)
            Varcfmpurge = value
        End Set
    End Property
    ''' <summary>
    ''' Fitted from the pressure difference across the wheel and from PurgeAngle, then floored at 0.
    ''' </summary>
    Public Property EATR As Double
        Get
            EATR = varEATR
        End Get
        Set(value As Double)
            varEATR = value
        End Set
    End Property
    ''' <summary>
    ''' Ratio whose excess over 1, multiplied by the supply standard flow and minus the purge flow,
    ''' gives cfmOACF.
    ''' </summary>
    Public Property OACF As Double
        Get
            OACF = varOACF
        End Get
        Set(value As Double)
            varOACF = value
        End Set
    End Property
    Public Property Err As Boolean
        Get
            Err = VarErr
        End Get
        Set(value As Boolean)
            VarErr = value
        End Set
    End Property

    Public Property ErrMsg As String
        Get
            ErrMsg = VarErrMsg
        End Get
        Set(value As String)
            VarErrMsg = value
        End Set
    End Property
    Public Property FlagFrost As Boolean
        Get
            FlagFrost = VarFlagFrost
        End Get
        Set(value As Boolean)
            VarFlagFrost = value
        End Set
    End Property
    ''' <summary>
    ''' W1–W4 are humidity ratios in kg of water per kg of dry air, computed by WfromRH.
    ''' </summary>
    Public Property W1 As Double
        Get
            W1 = VarW1
        End Get
        Set(value As Double)
            VarW1 = value
        End Set
    End Property

    Public Property W2 As Double
        Get
            W2 = VarW2
        End Get
        Set(value As Double)
            VarW2 = value
        End Set
    End Property

    Public Property W3 As Double
        Get
            W3 = VarW3
        End Get
        Set(value As Double)
            VarW3 = value
        End Set
    End Property

    Public Property W4 As Double
        Get
            W4 = VarW4
        End Get
        Set(value As Double)
            VarW4 = value
        End Set
    End Property

    ''' <summary>
    ''' Overwritten by MakeModelNo on each Calculs call.
    ''' </summary>
    Public Property Model As String
        Get
            Model = VarModel
        End Get
        Set(value As String)
            VarModel = value
        End Set
    End Property

    ''' <summary>
    ''' Extra outside-air flow in cfm, reported at actual supply density unless FlagStd is True.
    ''' </summary>
    Public Property cfmOACF As Double
        Get
            cfmOACF = VarCfmOACF
        End Get
        Set(value As Double)
            VarCfmOACF = value
        End Set
    End Property


    Public Property FieldInstall As Boolean
        Get
            FieldInstall = VarFieldInstall
        End Get
        Set(value As Boolean)
            VarFieldInstall = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the model string from the field-install flag, desiccant, passive flag, diameter and
    ''' corrugation. For example, FieldInsta False, Passive False, molecular sieve and corrugation 1
    ''' give "I4-MS3A-", then the converted diameter, then "-09". The hygroscopic-polymer form has
    ''' no corrugation suffix, and IsSensible replaces whatever the desiccant produced. A
    ''' corrugation other than 0–2 leaves the suffix empty, so the string ends with "-".
    ''' </summary>
    Private Sub MakeModelNo()
        Dim Corr = ""
        Select Case Corrugation
            Case 0
                Corr = "07"
            Case 1
                Corr = "09"
            Case 2
                Corr = "13"
        End Select
        Select Case Desiccant
            Case DesiccantType.MolecularSieve3A
                VarModel = IIf(VarFieldInsta = True, "I4R-", "I4-") & IIf(VarPassive = True, "D", "MS3A") & "-" & cls.MMtoIN(VarD) & "-" & Corr
            Case DesiccantType.HygroscopicPolymer
                VarModel = IIf(VarFieldInsta = True, "I4R-", "I4-") & "HSP" & "-" & cls.MMtoIN(VarD)
        End Select
        If IsSensible = True Then
            VarModel = IIf(VarFieldInsta = True, "I4R-", "I4-") & "S" & "-" & cls.MMtoIN(VarD) & "-" & Corr
        End If
    End Sub
    ''' <summary>
    ''' Runs the selection in a fixed order: model string, input range checks, RH to fractions, air
    ''' density and mass flows, flute geometry and velocities, then either the NTU-based active
    ''' model or the passive model. It finishes with pressure drop, purge, EATR/OACF, heat rates and
    ''' weight, then converts RH and velocities back to caller units. Most range checks set Err and
    ''' continue so later results are still computed; only the pressure-drop limit ends the method
    ''' early, and the passive RPM search can jump straight to the pressure-drop step. InletAreaD,
    ''' the diameter rounded to whole inches, keys every lookup table.
    ''' </summary>
    Public Sub Calculs()

        'Parameters
        Dim InletAreaD As Double
        '--------------------------FORMULAES--------------------------
        InletAreaD = Math.Round(D / 25.4, 0)

        'VERIFICATIONS LIMITES
        MakeModelNo()
        ' The limits apply to both inlets. Each failing check in this group assigns ErrMsg rather
        ' than appending, so only the last failing message survives while Err stays True.
        If (T1C < -40) Or (T3C < -40) Then
            ErrMsg = "Air temperature is too low."
            ErrMsg += vbCrLf & "Minimum of -40C (-40F)."
            Err = True
        End If
        If (T1C > 50) Or (T3C > 50) Then
            ErrMsg = "Air temperature is too high."
            ErrMsg += vbCrLf & "Maximum of 50C (122F)."
            Err = True
        End If
        If (RH1 < 0) Or (RH3 < 0) Then
            ErrMsg = "Air humidity is too low."
            Err = True
        End If
        If (RH1 > 100) Or (RH3 > 100) Then
            ErrMsg = "Air humidity is too high."
            Err = True
        End If
        ' Fractions from here on; the passive clamps and every psychrometric helper expect values
        ' from 0 to 1. The end of the method restores percent, but the early exit after the
        ' pressure-drop limit returns before that, leaving RH1–RH4 as fractions and fvels/fvele in
        ' fpm.
        RH1 /= 100
        RH3 /= 100
        'LE CAS OU L'ELEVATION EST 0
        If ((Elevation > 0) Or (Elevation < 0)) Then
            ' Any nonzero elevation forces the non-standard branch. At zero elevation the caller's
            ' FlagStd decides, and a False value then gives sea-level pressure with
            ' temperature-dependent densities.
            FlagStd = False
        End If
        'TROUVES LE FLUX EN STANDARD
        Dim Patm As Double 'en Pascal
        Dim cfmsStd As Double ' debit supply ramene aux conditions standard
        Dim cfmeStd As Double ' debit exhaust ramene aux conditions standard
        Dim rhoS1 As Double ' en kg/m3
        Dim rhoE1 As Double ' en kg/m3
        Dim Vs1 As Double ' debit massique supply en kg/s
        Dim Vs3 As Double ' debit massique exhaust en kg/s
        Dim miu As Double ' en Pa-s

        If FlagStd = True Then
            'LES CONDITIONS SONT STANDARD
            Patm = 101325
            ' Standard branch: the flows count as standard already, and both densities are 1.2
            ' kg/m3.
            cfmsStd = cfms
            cfmeStd = cfme
            rhoS1 = 1.2
            rhoE1 = 1.2
            ' Mass flow in kg/s is cfm × 0.02831684659 m3/ft3 ÷ 60 s × density; 10000 cfm at 1.2
            ' kg/m3 gives 5.663 kg/s.
            Vs1 = cfms * 0.02831684659 / 60 * rhoS1
            Vs3 = cfme * 0.02831684659 / 60 * rhoE1
            ' Fixed viscosity in Pa·s, used only by the laminar pressure-drop term.
            miu = 0.00001515074098269248 'Conditions Standard a 38C
        Else
            'LES CONDITIONS SONT HORS NORMES
            Patm = 101325 * (1 - 0.000022557700000000003 * Elevation) ^ 5.2559 'en Pascal
            ' Ideal-gas density from the elevation-corrected pressure computed just above, where
            ' 1000 m gives about 89 870 Pa. At sea level and 20 °C, 101325/0.287/293.16/1000 ≈
            ' 1.204 kg/m3.
            rhoS1 = (Patm / 0.287) / (T1C + 273.16) / 1000 ' en kg/m3
            rhoE1 = (Patm / 0.287) / (T3C + 273.16) / 1000 ' en kg/m3
            ' Standard flow is the actual flow scaled by density relative to 1.2 kg/m3, so thinner
            ' air gives a smaller standard flow. The viscosity below follows a power law in the
            ' mean inlet temperature in kelvin.
            cfmsStd = cfms * rhoS1 / 1.2
            cfmeStd = cfme * rhoE1 / 1.2

            Vs1 = cfms * 0.02831684659 / 60 * rhoS1
            Vs3 = cfme * 0.02831684659 / 60 * rhoE1

            ' ~~~~~~~~~~~~~ DYNAMIC VISCOSITY IN PA-S a la temperature moyenne
            miu = 5.14E-10 * ((T1C + T3C) / 2 + 273) ^ 1.8118
        End If
        'FIN DE LA TRANSFORMATION DE STANDARD A HORS STANDARD
        'CALCULS

        Dim a As Double ' flute height
        Dim b As Double ' flute base
        Dim Ac As Double ' section surface of each flute
        Dim P As Double ' perimeter of each flute
        Dim Dh As Double ' Hydraulic diameter of flutes
        Dim Acomp As Double ' Cross sectional area of each side in ft2
        Dim AfSup As Double ' Open Face Area of Airstream1
        Dim AfInf As Double ' Open Face Area of Airstream3
        Dim tubeheight As Double
        Dim Vsup As Double ' face velocity of Airstream1
        Dim Vinf As Double ' face velocity of Airstream3

        'Corrugation (3 choix)

        Select Case Corrugation
            ' Flute height a and base b in inches for each corrugation; they are converted to
            ' metres only where Dh enters the heat-transfer and pressure-drop formulas.
            Case 0
                a = 0.07
                b = 0.135
            Case 1
                a = 0.09
                b = 0.147
            Case 2
                a = 0.13
                b = 0.204
        End Select

        ' Wheel depth in inches, multiplied by 0.0254 in the pressure-drop formula and by the
        ' flute perimeter for the exchange surface.
        tubeheight = 10

        ' Triangular flute: for corrugation 1, Ac = 0.09×0.147/2 = 0.006615 in2 and P = 0.147 +
        ' 2×√(0.0735² + 0.09²) ≈ 0.3794 in, so Dh = 4Ac/P ≈ 0.0697 in.
        Ac = a * b / 2                                         'sectionnal aera of each flute
        P = b + 2 * ((b / 2) ^ 2 + a ^ 2) ^ 0.5                 'Perimeter of each flute
        Dh = 4 * Ac / P                                         'hydraulic diameter of flutes

        ' Half of the full wheel face in ft2, since each airstream uses one half. A 1219.2 mm
        ' wheel rounds to 48 in and gives π×4²/4/2 ≈ 6.283 ft2.
        Acomp = (Pi * (InletAreaD / 12) ^ 2) / 4 / 2           'cross-sectionnal area of each side

        ' Open face areas are tabulated in in2 per nominal diameter and divided by 144 for ft2.
        ' For 48 in, AfSup = 827.2/144 ≈ 5.744 ft2 and AfInf = 750.9/144 ≈ 5.215 ft2; a diameter
        ' not in the list matches no Switch pair.
        AfSup = Switch(InletAreaD = 48, 827.2, InletAreaD = 54, 1058.5, InletAreaD = 62, 1410.8, InletAreaD = 70, 1813.4, InletAreaD = 78, 2128.3, InletAreaD = 84, 2461.3, InletAreaD = 88, 2801, InletAreaD = 96, 3345.6, InletAreaD = 108, 4188.7, InletAreaD = 120, 5220.1, InletAreaD = 132, 6203.7) / 144
        AfInf = Switch(InletAreaD = 48, 750.9, InletAreaD = 54, 971.5, InletAreaD = 62, 1309.6, InletAreaD = 70, 1698, InletAreaD = 78, 2006.7, InletAreaD = 84, 2330.7, InletAreaD = 88, 2553.4, InletAreaD = 96, 3073.9, InletAreaD = 108, 3885.4, InletAreaD = 120, 4879.2, InletAreaD = 132, 5834.7) / 144

        ' Face velocities in fpm over the half-wheel area. They are multiplied by 0.00508 to
        ' compare with the m/s limits and converted to m/s at the end of Calculs.
        fvels = cfms / Acomp         'velocity in supply side in CFM/ft2 (inlet velocity)
        fvele = cfme / Acomp         'velocity in Exhaust side in CFM/ft2 (outlet velocity)
        ' Vsup and Vinf divide standard flow by open area and feed only the pressure-drop
        ' formulas.
        Vsup = cfmsStd / AfSup
        Vinf = cfmeStd / AfInf
        ' 6.11 m/s and 1.524 m/s correspond to about 1200 and 300 fpm. For example, 10000 cfm on a
        ' 48 in wheel gives 10000/6.283 ≈ 1592 fpm ≈ 8.08 m/s, which fails the upper limit.
        If (fvels * 0.00508 > 6.11) Or (fvele * 0.00508 > 6.11) Then
            ErrMsg = "Air velocities should not "
            ErrMsg += vbCrLf & "exceed 6.1 m/s (1200 fpm)."
            Err = True
        End If
        If (fvels * 0.00508 < 1.524) Or (fvele * 0.00508 < 1.524) Then
            ErrMsg = "Air velocities should not "
            ErrMsg += vbCrLf & "be lower than 1.5 m/s (300 fpm)."
            Err = True
        End If
        ' Active wheel: effectiveness comes from an NTU built on flute surface area, then is
        ' corrected for flow imbalance, inlet temperature and wheel speed.
        If Passive = False Then
            Dim Ssup As Double ' exchange surface of Airstream1 in m2
            Dim Sinf As Double ' exchange surface of Airstream3 in m2
            Dim hConv As Double ' convection coefficient
            Dim hoS1 As Double
            Dim hoE1 As Double
            Dim NTU As Double
            Dim MinorMaj As Double
            Dim CorrS As Double
            Dim CorrL As Double
            Dim SA As Double
            Dim ST As Double
            Dim SK As Double
            Dim LA As Double
            Dim LT As Double
            Dim LK As Double
            Dim SOff As Double
            Dim LOff As Double

            ' The flute count is the open area in in2 divided by Ac. Multiplying by perimeter and
            ' depth gives the surface in in2, and 0.00064516 converts in2 to m2.
            Ssup = AfSup * 144 / Ac * P * tubeheight * 0.00064516
            Sinf = AfInf * 144 / Ac * P * tubeheight * 0.00064516
            ' The convection coefficient rises linearly with the mean inlet temperature and varies
            ' inversely with Dh in metres.
            hConv = (0.0794 * ((T1C + T3C) / 2) + 24.016) / 1000 * 2.45 / (Dh * 0.0254)
            ' hoS1 and hoE1 are stream capacity rates built from standard flow, density and 1007.
            ' The smaller one divides the series conductance of the two exchange surfaces to form
            ' NTU.
            hoS1 = cfmsStd / 2120 * rhoS1 * 1007
            hoE1 = cfmeStd / 2120 * rhoE1 * 1007
            NTU = 1 / IIf(hoS1 < hoE1, hoS1, hoE1) * (1 / (1 / (hConv * Ssup) + 1 / (hConv * Sinf)))
            ' MinorMaj is Cmin/Cmax, at most 1. At 1 both corrections come out exactly 1.0 (for
            ' example -0.1065 - 0.1628 + 1.2693); at 0.5, CorrS ≈ 1.161, which raises
            ' effectiveness for unbalanced flows.
            MinorMaj = IIf(hoS1 < hoE1, hoS1, hoE1) / IIf(hoS1 > hoE1, hoS1, hoE1)
            CorrS = -0.1065 * MinorMaj ^ 2 - 0.1628 * MinorMaj + 1.2693
            CorrL = -0.0465 * MinorMaj ^ 2 - 0.1228 * MinorMaj + 1.1693

            ' Each corrugation has two coefficient sets, one used below a 2 °C supply inlet and
            ' one above 24 °C, blended linearly in between. At T1C = 13, X = 0.5, so for
            ' corrugation 0 SA = (83.873 + 80.354)/2 ≈ 82.114.
            Select Case Corrugation
                Case 0
                    If T1C < 2 Then
                        SA = 83.8734600368997
                        ST = 1.36309033057379
                        SK = 0.0815207505635194
                        LA = 88.6179889985966
                        LT = 1.69252193638615
                        LK = 0.123403034547003
                        SOff = 2.7
                        LOff = 4.3
                    ElseIf T1C > 24 Then
                        SA = 80.3538447487484
                        ST = 1.30430713603449
                        SK = 0.351070408399866
                        LA = 84.7396202895317
                        LT = 2.6284417655905
                        LK = 0.0333963507910984
                        SOff = 0.8
                        LOff = 3.9
                    Else
                        ' X stays between 0 and 1 here because this branch runs only for 2 ≤ T1C ≤
                        ' 24.
                        X = (T1C - 2) / 22
                        SA = 83.8734600368997 * (1 - X) + 80.3538447487484 * X
                        ST = 1.36309033057379 * (1 - X) + 1.30430713603449 * X
                        SK = 0.0815207505635194 * (1 - X) + 0.351070408399866 * X
                        LA = 88.6179889985966 * (1 - X) + 84.7396202895317 * X
                        LT = 1.69252193638615 * (1 - X) + 2.6284417655905 * X
                        LK = 0.123403034547003 * (1 - X) + 0.0333963507910984 * X
                        SOff = 2.7 * (1 - X) + 0.8 * X
                        LOff = 4.3 * (1 - X) + 3.9 * X
                    End If
                Case 1
                    If T1C < 2 Then
                        SA = 77.8023666582775
                        ST = 0.900919565355323
                        SK = 0.70552473929922
                        LA = 82.0255499042247
                        LT = 1.28072339926024
                        LK = 0.239176887608292
                        SOff = 1.3
                        LOff = 0
                    ElseIf T1C > 24 Then
                        SA = 75.7240447619465
                        ST = 0.960412267649423
                        SK = 0.703040824650906
                        LA = 82.9398759268029
                        LT = 1.81162148009576
                        LK = 0.0333458435085799
                        SOff = 0.8
                        LOff = 3.4
                    Else
                        X = (T1C - 2) / 22
                        SA = 77.8023666582775 * (1 - X) + 75.7240447619465 * X
                        ST = 0.900919565355323 * (1 - X) + 0.960412267649423 * X
                        SK = 0.70552473929922 * (1 - X) + 0.703040824650906 * X
                        LA = 82.0255499042247 * (1 - X) + 82.9398759268029 * X
                        LT = 1.28072339926024 * (1 - X) + 1.81162148009576 * X
                        LK = 0.239176887608292 * (1 - X) + 0.0333458435085799 * X
                        SOff = 1.3 * (1 - X) + 0.8 * X
                        LOff = 0 * (1 - X) + 3.4 * X
                    End If
                ' Corrugation 2 uses the same SK and LK and zero offsets at both ends, so only SA,
                ' ST, LA and LT vary with temperature.
                Case 2
                    If T1C < 2 Then
                        SA = 77.458107012319
                        ST = 0.883628001367041
                        SK = 0.2
                        LA = 66.5926740596445
                        LT = 0.657560144537999
                        LK = 0.2
                        SOff = 0
                        LOff = 0
                    ElseIf T1C > 24 Then
                        SA = 70.5093469346234
                        ST = 0.726099572888222
                        SK = 0.2
                        LA = 62.8525615262129
                        LT = 0.718419861576122
                        LK = 0.2
                        SOff = 0
                        LOff = 0
                    Else
                        X = (T1C - 2) / 22
                        SA = 77.458107012319 * (1 - X) + 70.5093469346234 * X
                        ST = 0.883628001367041 * (1 - X) + 0.726099572888222 * X
                        SK = 0.2 * (1 - X) + 0.2 * X
                        LA = 66.5926740596445 * (1 - X) + 62.8525615262129 * X
                        LT = 0.657560144537999 * (1 - X) + 0.718419861576122 * X
                        LK = 0.2 * (1 - X) + 0.2 * X
                        SOff = 0 * (1 - X) + 0 * X
                        LOff = 0 * (1 - X) + 0 * X
                    End If
            End Select
            '///////////////////////////////////////////////////////////////////////////'
            'Calculs
            '///////////////////////////////////////////////////////////////////////////'
            SEffec = CorrS * SA * (1 - Math.Exp(-NTU / ST)) + SK * NTU ^ 1.2 - SOff
            ' Both effectiveness values, with SEffec computed just above, are percent: a
            ' saturating exponential in NTU scaled by the imbalance correction, plus a small
            ' NTU^1.2 term, minus an offset.
            LEffec = CorrL * LA * (1 - Math.Exp(-NTU / LT)) + LK * NTU ^ 1.2 - LOff
            If IsSensible = True Then
                LEffec = 0
            End If
            ' Speed limits are 0 to 20 rpm; both checks assign ErrMsg and let the method continue.
            If RPM > 20 Then
                ErrMsg = "RPM must not exceed 20"
                Err = True
            End If
            If RPM < 0 Then
                ErrMsg = "RPM must be positive"
                Err = True
            End If
            ' At 18 rpm or more the fitted effectiveness is used unchanged. Below that, a positive
            ' SEffecVFD first replaces RPM with the speed that reaches it. With SEffec = 75,
            ' SEffecVFD = 70 and RPM = 10, RPM = -ln(1 - 70/75)×1.4 ≈ 3.79, and the 3 to 7.2 band
            ' then gives 75×(1 - e^(-3.79/1.4)) ≈ 70.
            If RPM < 18 Then
                If SEffecVFD > 0 Then
                    If RPM <= 3 Then
                        RPM = -Math.Log(1 - SEffecVFD / SEffec * 78 / 72) * 0.9
                    Else
                        RPM = -Math.Log(1 - SEffecVFD / SEffec * 78 / 78) * 1.4
                    End If
                End If
                ' Derating factors by speed band; the first two bands share the same formulas.
                ' Above 3 rpm the 78/78 ratio reduces the sensible factor to 1 - e^(-RPM/1.4), and
                ' above 7.2 rpm the latent factor likewise becomes 1 - e^(-RPM/2.9).
                If RPM <= 2 Then
                    SEffec = 72 * (1 - Math.Exp(-RPM / 0.9)) / 78 * SEffec
                    LEffec = 69 * (1 - Math.Exp(-RPM / 2.17)) / 72.5 * LEffec
                ElseIf RPM <= 3 Then
                    SEffec = 72 * (1 - Math.Exp(-RPM / 0.9)) / 78 * SEffec
                    LEffec = 69 * (1 - Math.Exp(-RPM / 2.17)) / 72.5 * LEffec
                ElseIf RPM <= 7.2 Then
                    SEffec = 78 * (1 - Math.Exp(-RPM / 1.4)) / 78 * SEffec
                    LEffec = 69 * (1 - Math.Exp(-RPM / 2.17)) / 72.5 * LEffec
                Else
                    SEffec = 78 * (1 - Math.Exp(-RPM / 1.4)) / 78 * SEffec
                    LEffec = 72.5 * (1 - Math.Exp(-RPM / 2.9)) / 72.5 * LEffec
                End If
            End If

            'TEMP1 EN KELVIN
            Dim TEMP1K As Double
            Dim TEMP3K As Double
            Dim TEMP2K As Double
            Dim TEMP4K As Double
            Dim Psupave As Double
            Dim Pinfave As Double
            Dim Vsupave As Double
            Dim Vinfave As Double
            ' Inlet states: saturation pressure, then enhancement factor, then humidity ratio and
            ' enthalpy at each inlet, in that order because each step needs the previous one.
            TEMP1K = T1C + 273.15
            Psupave = Ps(TEMP1K)
            Vsupave = f(T1C, Patm, TEMP1K, Psupave)

            W1 = WfromRH(RH1, Vsupave, Psupave, Patm)
            E1 = Enthalpy(T1C, W1)

            TEMP3K = T3C + 273.15
            Pinfave = Ps(TEMP3K)
            Vinfave = f(T3C, Patm, TEMP3K, Pinfave)

            W3 = WfromRH(RH3, Vinfave, Pinfave, Patm)
            E3 = Enthalpy(T3C, W3)

            '~~~~~~~~~~~~~~~~~~~~~~~START Calculations ON DRY WHEEL SIDE
            'Supply air off wheel
            T2C = T1C - SEffec / 100 * IIf(cfms < cfme, Vs1, Vs3) / Vs1 * (T1C - T3C)
            ' State 2, with T2C set just above: the wheel moves ε times the smaller stream's
            ' capacity, so the supply change is scaled by that mass flow over its own. With equal
            ' flows, T1C = 30, T3C = 24 and SEffec = 75, T2C = 30 - 0.75×6 = 25.5. The smaller
            ' stream is picked by comparing actual cfm, not mass flow.
            W2 = W1 - LEffec / 100 * IIf(cfms < cfme, Vs1, Vs3) / Vs1 * (W1 - W3)
            'RH DU SUPPLY OFF WHEEL
            TEMP2K = T2C + 273.15
            Psupave = Ps(TEMP2K)
            Vsupave = f(T2C, Patm, TEMP2K, Psupave)
            RH2 = RelativeHumidity(W2, Vsupave, Psupave, Patm)
            E2 = Enthalpy(T2C, W2)
            ' Supersaturated supply air is set to RH 1. The excess water times the supply mass
            ' flow at the leaving density is reported in Cond (kg/s), and W2 and E2 are reset to
            ' saturation.
            If RH2 > 1 Then
                Dim ro2 As Double
                Dim mS2 As Double
                Dim W2sat As Double
                RH2 = 1
                ro2 = Patm / 0.287 / (T2C + 273.16) / 1000
                mS2 = cfms * 0.02831684659 / 60 * ro2
                W2sat = WfromRH(RH2, Vsupave, Psupave, Patm)
                Cond = mS2 * (W2 - W2sat)
                W2 = W2sat
                E2 = Enthalpy(T2C, W2)
            End If
            '~~~~~~~~~~~~~~~~~~~~~~~START Calculations ON WET WHEEL SIDE
            'Exhaust air off wheel
            T4C = T3C + SEffec / 100 * IIf(cfms < cfme, Vs1, Vs3) / Vs3 * (T1C - T3C)
            ' State 4, with T4C set just above, mirrors state 2 using the exhaust mass flow; with
            ' the same numbers, T4C = 24 + 0.75×6 = 28.5.
            W4 = W3 + LEffec / 100 * IIf(cfms < cfme, Vs1, Vs3) / Vs3 * (W1 - W3)
            TEMP4K = T4C + 273.15
            Pinfave = Ps(TEMP4K)
            Vinfave = f(T4C, Patm, TEMP4K, Pinfave)
            RH4 = RelativeHumidity(W4, Vinfave, Pinfave, Patm)
            E4 = Enthalpy(T4C, W4)
            'MERGE DES AIRSTREAM (DEUX ENSEMBLE)
            Dim ND As Double
            Dim Ve1 As Double
            ' Exhaust mass flow at the leaving density, used for purge mixing and exhaust
            ' condensation.
            ND = Patm / 0.287 / (T4C + 273.16) / 1000                            'REGEN AIR DENSITY IN KG/M3
            Ve1 = cfme * 0.02831684659 / 60 * ND
            ' A purge flow mixes supply inlet air into the leaving exhaust: temperature is
            ' averaged by volume flow and humidity ratio by mass flow. cfmpurge here is the value
            ' present before this call, since Calculs recomputes it only at the end.
            If cfmpurge > 0 Then
                Dim Vpurge_m3_s As Double
                Dim M_totale As Double

                Vpurge_m3_s = cfmpurge * 0.02831684659 / 60 * rhoS1
                M_totale = Vpurge_m3_s + Ve1
                T4C = (cfmpurge * T1C + cfme * T4C) / (cfmpurge + cfme)
                W4 = (Vpurge_m3_s * W1 + Ve1 * W4) / M_totale
                TEMP4K = T4C + 273.15
                Pinfave = Ps(TEMP4K)
                Vinfave = f(T4C, Patm, TEMP4K, Pinfave)
                RH4 = RelativeHumidity(W4, Vinfave, Pinfave, Patm)
            End If
            ' Exhaust saturation clamp. When it applies, Cond is replaced by the exhaust-side
            ' condensate, dropping any supply-side value set above.
            If RH4 > 1 Then
                RH4 = 1
                Cond = Ve1 * (W4 - WfromRH(RH4, Vinfave, Pinfave, Patm))
                W4 = WfromRH(RH4, Vinfave, Pinfave, Patm)
            End If
            E4 = Enthalpy(T4C, W4)

            ' Parallel flow: the counterflow relation is inverted for NTU,
            ' -ln((ε-1)/(εCr-1))/(1-Cr), and the parallel-flow formula (1 - e^(-NTU(1+Cr)))/(1+Cr)
            ' is then applied. With Cr = 0.5 and ε = 75%, NTU ≈ 1.833 and the parallel value is
            ' about 62.4%.
            If Parallel = True Then
                Dim ro1 As Double
                Dim mSdry As Double
                Dim ro3 As Double
                Dim Mdry As Double
                Dim MinorMaj_3 As Double
                Dim NUT_sens As Double
                Dim NUT_lat As Double

                ro1 = Patm / 0.287 / (T1C + 273.16) / 1000                                      'AIR DENSITY IN KG/M3 IN SUPPLY SIDE
                mSdry = cfms * 0.02831684659 / 60 * ro1                     'MASS FLOW IN DRY SUPPLY SIDE
                ro3 = Patm / 0.287 / (T3C + 273.16) / 1000                                      'AIR DENSITY IN KG/M3 IN EXHAUST SIDE
                Mdry = cfme * 0.02831684659 / 60 * ro3                                 'MASS FLOW IN DRY Exhaust SIDE

                ' Cr here uses mass flows at inlet densities, unlike MinorMaj above, which uses
                ' capacity rates from standard flow.
                MinorMaj_3 = IIf(mSdry < Mdry, mSdry, Mdry) / IIf(mSdry > Mdry, mSdry, Mdry) ' MINOR OVER MAJOR
                NUT_sens = -Math.Log((SEffec / 100 - 1) / (SEffec / 100 * MinorMaj_3 - 1)) / (1 - MinorMaj_3)
                NUT_lat = -Math.Log((LEffec / 100 - 1) / (LEffec / 100 * MinorMaj_3 - 1)) / (1 - MinorMaj_3)
                SEffec = (1 - Math.Exp(-NUT_sens * (1 + MinorMaj_3))) / (1 + MinorMaj_3) * 100
                LEffec = (1 - Math.Exp(-NUT_lat * (1 + MinorMaj_3))) / (1 + MinorMaj_3) * 100

                ' States 2 and 4 are recomputed with the converted effectiveness, using the same
                ' smaller-stream scaling as above.
                T2C = T1C - SEffec / 100 * IIf(cfms < cfme, Vs1, Vs3) / Vs1 * (T1C - T3C)
                T4C = T3C + SEffec / 100 * IIf(cfms < cfme, Vs1, Vs3) / Vs3 * (T1C - T3C)
                W2 = W1 - LEffec / 100 * IIf(cfms < cfme, Vs1, Vs3) / Vs1 * (W1 - W3)
                W4 = W3 + LEffec / 100 * IIf(cfms < cfme, Vs1, Vs3) / Vs3 * (W1 - W3)
                TEMP4K = T4C + 273.15
                Pinfave = Ps(TEMP4K)
                Vinfave = f(T4C, Patm, TEMP4K, Pinfave)
                RH4 = RelativeHumidity(W4, Vinfave, Pinfave, Patm)
                ' Here Cond reflects only the exhaust side: the condensate when state 4 saturates,
                ' otherwise 0.
                If RH4 > 1 Then
                    RH4 = 1
                    Cond = Ve1 * (W4 - WfromRH(RH4, Vinfave, Pinfave, Patm))
                    W4 = WfromRH(RH4, Vinfave, Pinfave, Patm)
                Else
                    Cond = 0
                End If
                E4 = Enthalpy(T4C, W4)
                'enthalpies du airstream 2
                E2 = Enthalpy(T2C, W2)
            End If

            ' Frost warning for leaving exhaust below freezing with RH above 85%. TEffec, set
            ' right after, is the supply enthalpy change over the inlet enthalpy difference, times
            ' cfmsStd over the smaller standard flow.
            If (T4C < 0) And (RH4 > 0.85) Then
                FlagFrost = True
            End If
            '    ~~~~~~~~~~~~~~~~~~~~END Calculations TOTAL EFFECTIVENESS

            TEffec = cfmsStd / IIf(cfmsStd < cfmeStd, cfmsStd, cfmeStd) * (E2 - E1) / (E3 - E1) * 100
        Else 'passive=true
            '///////////////////////////////////////////////////////////////////////////////
            'Calculation for complete range of RPM and use VFD
            '///////////////////////////////////////////////////////////////////////////////
            Select Case CheckBoxRPM
                ' Speed search: a first run at 0.05 rpm jumps straight to the pressure-drop step
                ' if Err is already True, and since Err is never cleared, an error set earlier in
                ' Calculs ends the search there. The loop then steps from 0.06 to 0.45 by 0.01
                ' while LEffec (grains removed) keeps rising; an unchanged LEffec keeps stepping.
                ' At the first drop, or once Err becomes True, it reruns at the previous step and
                ' jumps ahead. For example, 10.2 at 0.12, 10.5 at 0.13 and 10.4 at 0.14 leave RPM
                ' = 0.13.
                Case False
                    Dim counter As Integer
                    Dim efficiencylast As Double
                    RPM = 0.05
                    Calculs_Passive(Vs1, Vs3)
                    If Err Then
                        GoTo Apres
                    End If

                    ' Calculs_Passive appends its clamp messages on every call, so each repeated
                    ' run in this loop can add the same lines to ErrMsg again.
                    efficiencylast = LEffec
                    For counter = 6 To 45
                        RPM = counter / 100
                        Calculs_Passive(Vs1, Vs3)
                        Dim efficiencynew As Double
                        efficiencynew = LEffec
                        If (efficiencynew > efficiencylast) And Err = False Then
                            efficiencylast = efficiencynew
                        ElseIf (efficiencynew < efficiencylast Or Err = True) Then
                            RPM = counter / 100 - 0.01
                            Calculs_Passive(Vs1, Vs3)
                            GoTo Apres
                        End If
                    Next
                    ' If LEffec rose at every step, the run at 0.45 rpm stands.
                    Exit Select
                Case True
                    ' The entered speed is used as is; Calculs_Passive still caps it at 0.45 rpm.
                    RPM = RPM
                    Calculs_Passive(Vs1, Vs3)
            End Select
        End If 'end if passive

        '//////////////////////////////////////////////////////////////////////////////////
        'Air press Drop Calculations
        '//////////////////////////////////////////////////////////////////////////////////
Apres:
        ' Pressure drop per side in Pa. A laminar term combines viscosity, depth in metres,
        ' density, face velocity and Dh², each scaled by per-corrugation fit factors. Above 600
        ' fpm only, 250×(0.00015V - 0.09) is added; at Vsup = 700 that extra term is 250×0.015 =
        ' 3.75 Pa.
        Select Case Corrugation
            Case 0
                APDs = (64 * miu * tubeheight * 0.0254 * rhoS1 * (Vsup * 0.311431869848441 / 60 / 2) / (Dh * 0.0254 * 0.986126064502851) ^ 2 + IIf(Vsup > 600, 0.00015 * Vsup - 0.09, 0) * 250)
                APDe = (64 * miu * tubeheight * 0.0254 * rhoE1 * (Vinf * 0.310434552731601 / 60 / 2) / (Dh * 0.0254 * 0.980100908105355) ^ 2 + IIf(Vinf > 600, 0.00015 * Vinf - 0.09, 0) * 250)

            Case 1
                APDs = (64 * miu * tubeheight * 0.0254 * rhoS1 * (Vsup * 0.319484833817777 / 60 / 2) / (Dh * 0.0254 * 1.02385476040565) ^ 2 + IIf(Vsup > 600, 0.00015 * Vsup - 0.09, 0) * 250)
                APDe = (64 * miu * tubeheight * 0.0254 * rhoE1 * (Vinf * 0.313277531416085 / 60 / 2) / (Dh * 0.0254 * 0.983844479849716) ^ 2 + IIf(Vinf > 600, 0.00015 * Vinf - 0.09, 0) * 250)

            Case 2
                APDs = (64 * miu * tubeheight * 0.0254 * rhoS1 * (Vsup * 0.297122372921343 / 60 / 2) / (Dh * 0.0254 * 1.01719899424179) ^ 2 + IIf(Vsup > 600, 0.00015 * Vsup - 0.09, 0) * 250)
                APDe = (64 * miu * tubeheight * 0.0254 * rhoE1 * (Vinf * 0.309292408910025 / 60 / 2) / (Dh * 0.0254 * 1.01500994518405) ^ 2 + IIf(Vinf > 600, 0.00015 * Vinf - 0.09, 0) * 250)

        End Select

        ' 375 Pa is about 1.5 in. wg, using the same 250 Pa per in. wg factor as below. This is
        ' the only check that ends Calculs early, so purge, EATR, heat rates, weight and unit
        ' conversions are not updated after it.
        If (APDs > 375) Or (APDe > 375) Then
            ErrMsg = "Air pressure drop should not"
            ErrMsg += vbCrLf & "be higher than 375 Pa (1.5 inwg)."
            Err = True
            Exit Sub
        End If
        Dim Pdiff As Double
        ' Pdiff in in. wg is the supply static pressure after the wheel minus the exhaust static
        ' pressure; SP1 = 500, APDs = 150 and SP3 = 250 give (500 - 150 - 250)/250 = 0.4.
        Pdiff = (SP1 - APDs - SP3) / 250
        If AsPurge = True And PurgeAngle > 0 Then
            If Pdiff < 0 Then
                ErrMsg = "Because of negative pressure"
                ErrMsg += vbCrLf & "a purge shouldn't be used."
                Err = True
            End If
        End If
        ' The accepted range is -10 to 12 in. wg; the check is skipped when both static pressures
        ' are left at 0.
        If ((Pdiff < -10) Or (Pdiff > 12)) AndAlso Not (SP1 = 0 And SP3 = 0) Then
            ErrMsg = "Pressure differential is"
            ErrMsg += vbCrLf & "outside standard range."
            ErrMsg += vbCrLf & "Please consult Ralrimex tech."
            Err = True
        End If

        ' Rem ******    ** Calculations
        Dim Psupi As Double
        Dim Pinfi As Double
        ' Vpurge, computed just below, is zero when Pdiff < 0. Otherwise it is the purge sector's
        ' share of the full wheel face in ft2 times 200×√((SP1 - SP3)×2/200); for PurgeAngle = 3,
        ' a 48 in wheel and SP1 - SP3 = 250, that is 0.1047 ft2 × 316.2 ≈ 33.1 cfm. IIf evaluates
        ' both arguments, so a negative pressure difference gives NaN in the unused branch rather
        ' than an exception.
        Dim Vpurge As Double
        Dim OACFflow As Double
        Psupi = SP1 - APDs
        Pinfi = SP3 - APDe

        '    ~~~~~~~~~~~~~ PURGE AIRVOL BASED ON SUPPLY AREA AND DELTA P
        Vpurge = IIf(Pdiff < 0, 0, PurgeAngle / 360 * 3.141592653589793 * (InletAreaD / 12) ^ 2 / 4 * ((SP1 - SP3) * 2 / 200) ^ 0.5 * 200)

        '        ~~~~~~~~~~~~~ Calculations APPROXIMATE EATR FOR DIFFRENT PURGEANGLES
        If EATR_OACF = True Then
            ' EATR is a piecewise fit in the pressure difference x = (Psupi - SP3)/250 in in. wg:
            ' quadratic below a breakpoint and linear above, with a constant that falls as
            ' PurgeAngle rises. When exhaust standard flow exceeds supply, cfmeStd/cfmsStd - 1 is
            ' added. For angle 0, x = 1 and exhaust 10% larger, EATR = 0.1227 - 1.1476 + 3.87 +
            ' 0.1 ≈ 2.945.
            Select Case PurgeAngle
                Case 0 ' ~~~~~~~~ 0% PURGE ANGLE
                    ' A negative x uses its own line, without the imbalance term.
                    If (Psupi - SP3) / 250 < 0 Then
                        EATR = -2.0488 * (Psupi - SP3) / 250 + 3.9802
                    ElseIf ((Psupi - SP3) / 250) < 4.67644662 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1476 * ((Psupi - SP3) / 250) + 3.87 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 2.324 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 1 ' ~~~~~~~~ 1% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.67644662 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1476 * ((Psupi - SP3) / 250) + 3.632 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 2.2038 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 2 ' ~~~~~~~~ 2% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.67644662 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1476 * ((Psupi - SP3) / 250) + 3.394 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 1.848 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 3 ' ~~~~~~~~ 3% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.67644662 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1476 * ((Psupi - SP3) / 250) + 3.155325 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 1.609325 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 4 ' ~~~~~~~~ 4% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.51344743 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1076 * ((Psupi - SP3) / 250) + 2.908325 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 1.513325 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 5 ' ~~~~~~~~ 5% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.35044825 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.0676 * ((Psupi - SP3) / 250) + 2.661325 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 1.341325 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 6 '  ~~~~~~~~ 6% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.18744906 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.0276 * ((Psupi - SP3) / 250) + 2.4149 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 1.2088 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 7  ' ~~~~~~~~ 7% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.36471068 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.0711 * ((Psupi - SP3) / 250) + 2.307 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 0.9784 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 8 ' ~~~~~~~~ 8% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.54197229 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1146 * ((Psupi - SP3) / 250) + 2.2 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 0.776025 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 9 ' ~~~~~~~~ 9% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.54197229 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1146 * ((Psupi - SP3) / 250) + 2.15 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 0.698 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 10 ' ~~~~~~~~ 10% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.54197229 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1146 * ((Psupi - SP3) / 250) + 2.1 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 0.649 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If

                Case 11 ' ~~~~~~~~ 11% PURGE ANGLE
                    If (Psupi - SP3) / 250 < 4.54197229 Then
                        EATR = 0.1227 * ((Psupi - SP3) / 250) ^ 2 - 1.1146 * ((Psupi - SP3) / 250) + 2.05 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    Else
                        EATR = -0.2272 * ((Psupi - SP3) / 250) + 0.598 + IIf(cfmeStd > cfmsStd, cfmeStd / cfmsStd - 1, 0)
                    End If
            End Select
            ' OACF branches on Pdiff: a linear fit below 0, the full purge and leakage model from
            ' 0 up to 10 in. wg, and a straight-line extension above that.
            If Pdiff < 0 Then
                OACF = 0.0344 * (Psupi - SP3) / 250 + 1.0263
            ElseIf (Pdiff < 10) Then
                If (Pdiff >= 0) Then
                    ' The numerator adds the purge flow (as in Vpurge); two fifth-degree leakage
                    ' polynomials in the pressure differences (Psupi - SP3) and (SP1 - Pinfi), in
                    ' in. wg and scaled by the diameter in feet; a saturating 308×(1 - e^(-x/3.4))
                    ' term; and the supply standard flow. Dividing by cfmsStd makes the ratio 1
                    ' when all the extra terms are zero.
                    OACF = (PurgeAngle / 360 * 3.141592653589793 * (InletAreaD / 12) ^ 2 / 4 * ((SP1 - SP3) * 2 / 200) ^ 0.5 * 200 + (0.0042 * ((Psupi - SP3) / 250) ^ 5 - 0.1215 * ((Psupi - SP3) / 250) ^ 4 + 1.3293 * ((Psupi - SP3) / 250) ^ 3 - 6.8871 * ((Psupi - SP3) / 250) ^ 2 + 19.807 * (Psupi - SP3) / 250) * InletAreaD / 12 + (0.0042 * ((SP1 - Pinfi) / 250) ^ 5 - 0.1215 * ((SP1 - Pinfi) / 250) ^ 4 + 1.3293 * ((SP1 - Pinfi) / 250) ^ 3 - 6.8871 * ((SP1 - Pinfi) / 250) ^ 2 + 19.807 * (SP1 - Pinfi) / 250) * InletAreaD / 12 + 308 * (1 - Math.Exp(-(Psupi - SP3) / 250 / 3.4)) + cfmsStd) / cfmsStd
                Else
                    OACF = ((0.0042 * ((Psupi - SP3) / 250) ^ 5 - 0.1215 * ((Psupi - SP3) / 250) ^ 4 + 1.3293 * ((Psupi - SP3) / 250) ^ 3 - 6.8871 * ((Psupi - SP3) / 250) ^ 2 + 19.807 * (Psupi - SP3) / 250) * InletAreaD / 12 + (0.0042 * ((SP1 - Pinfi) / 250) ^ 5 - 0.1215 * ((SP1 - Pinfi) / 250) ^ 4 + 1.3293 * ((SP1 - Pinfi) / 250) ^ 3 - 6.8871 * ((SP1 - Pinfi) / 250) ^ 2 + 19.807 * (SP1 - Pinfi) / 250) * InletAreaD / 12 + 308 * (1 - Math.Exp(-(Psupi - SP3) / 250 / 3.4)) + cfmsStd) / cfmsStd
                End If
            Else
                Dim P1 As Double
                Dim P2 As Double
                Dim P3 As Double
                Dim P4 As Double
                Dim P11 As Double
                Dim P12 As Double
                Dim P13 As Double
                Dim P14 As Double
                Dim Vpurge_none As Double
                Dim Base As Double
                Dim offset As Double
                ' Above 10 in. wg, the same model is evaluated with the supply-to-exhaust
                ' difference fixed at 6 (P1–P4) and at 10 (P11–P14) in. wg, and OACF is extended
                ' along the line through those two values.
                P1 = 6 + (APDs + SP3) / 250 'P1
                P2 = 6 + SP3 / 250 'ADD TO BALANCE VALVE PRESS DROP
                P3 = SP3 / 250 ' ADD TO BALANCE VALVE PRESS DROP
                P4 = (SP3 - APDe) / 250 'P4
                P11 = 10 + (APDs + SP3) / 250 'P1
                P12 = 10 + SP3 / 250 'ADD TO BALANCE VALVE PRESS DROP
                P13 = SP3 / 250 ' ADD TO BALANCE VALVE PRESS DROP
                P14 = (SP3 - APDe) / 250 'P4
                Vpurge_none = (PurgeAngle / 360 * 3.141592653589793 * (InletAreaD / 12) ^ 2 / 4 * ((P1 - P3) * 250 * 2 / 200) ^ 0.5 * 200 + (0.0042 * (P2 - P3) ^ 5 - 0.1215 * (P2 - P3) ^ 4 + 1.3293 * (P2 - P3) ^ 3 - 6.8871 * (P2 - P3) ^ 2 + 19.807 * (P2 - P3)) * InletAreaD / 12 + (0.0042 * (P1 - P4) ^ 5 - 0.1215 * (P1 - P4) ^ 4 + 1.3293 * (P1 - P4) ^ 3 - 6.8871 * (P1 - P4) ^ 2 + 19.807 * (P1 - P4)) * InletAreaD / 12 + 308 * (1 - Math.Exp(-(P2 - P3) / 3.4)) + cfmsStd) / cfmsStd

                Dim Vpurge_only As Double = (PurgeAngle / 360 * 3.141592653589793 * (InletAreaD / 12) ^ 2 / 4 * ((P11 - P13) * 250 * 2 / 200) ^ 0.5 * 200 + (0.0042 * (P12 - P13) ^ 5 - 0.1215 * (P12 - P13) ^ 4 + 1.3293 * (P12 - P13) ^ 3 - 6.8871 * (P12 - P13) ^ 2 + 19.807 * (P12 - P13)) * InletAreaD / 12 + (0.0042 * (P11 - P14) ^ 5 - 0.1215 * (P11 - P14) ^ 4 + 1.3293 * (P11 - P14) ^ 3 - 6.8871 * (P11 - P14) ^ 2 + 19.807 * (P11 - P14)) * InletAreaD / 12 + 308 * (1 - Math.Exp(-(P12 - P13) / 3.4)) + cfmsStd) / cfmsStd

                ' Base is the slope per in. wg between x = 6 and x = 10, and offset makes the line
                ' pass through the 10 in. wg value. If those values are 1.10 and 1.18, Base =
                ' 0.02, offset = 0.98, and x = 12 gives OACF = 1.22.
                Base = (Vpurge_only - Vpurge_none) / 4
                offset = Vpurge_only - Base * 10

                OACF = (Psupi - SP3) / 250 * Base + offset
            End If
            ' Extra outside air in standard cfm: the part of cfmsStd×OACF beyond the supply flow
            ' and the purge flow.
            OACFflow = (cfmsStd * OACF - cfmsStd - Vpurge)
            If EATR < 0 Then
                EATR = 0
            End If

        Else 'EATR_OACF=False
            EATR = 0
            OACF = 1
            OACFflow = 0
        End If 'end if EATR_OACF='true'

        'PURGE FLOW CORRECTION
        If FlagStd = True Then
            ' These results were computed from standard flows. Outside standard conditions they
            ' are scaled by 1.2/rhoS1 to actual cfm at the supply inlet density, for example
            ' multiplied by 1.2 when rhoS1 is 1.0.
            cfmpurge = Vpurge
            cfmOACF = OACFflow
        Else
            cfmpurge = Vpurge * 1.2 / rhoS1
            cfmOACF = OACFflow * 1.2 / rhoS1
        End If

        ' Heat rates in W from the supply mass flow: qS = kg/s × 1000 × ΔT × 1.006, so 5.663 kg/s
        ' cooled by 4.5 °C gives about -25 636 W. qL uses 2468 as the per-kg factor on the
        ' humidity-ratio change.
        qS = Vs1 * 1000 * (T2C - T1C) * 1.006
        qL = Vs1 * 1000 * 2468 * (W2 - W1)
        qT = Math.Abs(qS) + Math.Abs(qL)

        ' When TEffec falls outside [LEffec, SEffec], it is rebuilt as a blend weighted by the
        ' sensible share of the inlet difference. The mass flow cancels, so part = |ΔT|/(|ΔT| +
        ' 2560|ΔW|); with ΔT = -6 and ΔW = -0.004, part = 6/16.24 ≈ 0.369, and SEffec 75 with
        ' LEffec 70 give TEffec ≈ 71.85.
        If (TEffec > SEffec) Or (TEffec < LEffec) Then
            Dim part As Double
            part = (Math.Abs(IIf(Vs1 < Vs3, Vs1, Vs3) * 1000 * (T3C - T1C))) / (Math.Abs(IIf(Vs1 < Vs3, Vs1, Vs3) * 1000 * (T3C - T1C)) + Math.Abs((IIf(Vs1 < Vs3, Vs1, Vs3) * 1000 * 2560 * (W3 - W1))))
            TEffec = part * SEffec + (1 - part) * LEffec
        End If

        '//////////////////////////////////////////////////////////////
        '       '' Le poids de la roue en kg
        '//////////////////////////////////////////////////////////////
        If Passive = True Then
            ' Weight tables are in pounds per nominal diameter and are divided by 2.2 for kg;
            ' passive and active wheels have separate tables for each corrugation.
            Select Case Corrugation
                Case 0
                    Weight = Switch(InletAreaD = 48, 320, InletAreaD = 54, 380, InletAreaD = 62, 460, InletAreaD = 70, 570, InletAreaD = 78, 740, InletAreaD = 84, 800, InletAreaD = 88, 890, InletAreaD = 96, 1130, InletAreaD = 108, 1370, InletAreaD = 120, 1630, InletAreaD = 132, 2090) / 2.2
                Case 1
                    Weight = Switch(InletAreaD = 48, 280, InletAreaD = 54, 330, InletAreaD = 62, 400, InletAreaD = 70, 490, InletAreaD = 78, 650, InletAreaD = 84, 700, InletAreaD = 88, 770, InletAreaD = 96, 990, InletAreaD = 108, 1180, InletAreaD = 120, 1410, InletAreaD = 132, 1830) / 2.2
                Case 2
                    Weight = Switch(InletAreaD = 48, 240, InletAreaD = 54, 280, InletAreaD = 62, 330, InletAreaD = 70, 420, InletAreaD = 78, 520, InletAreaD = 84, 570, InletAreaD = 88, 650, InletAreaD = 96, 840, InletAreaD = 108, 990, InletAreaD = 120, 1140, InletAreaD = 132, 1500) / 2.2
            End Select
        Else
            Select Case Corrugation
                Case 0
                    Weight = Switch(InletAreaD = 48, 310, InletAreaD = 54, 360, InletAreaD = 62, 435, InletAreaD = 70, 545, InletAreaD = 78, 715, InletAreaD = 84, 770, InletAreaD = 88, 835, InletAreaD = 96, 1080, InletAreaD = 108, 1325, InletAreaD = 120, 1570, InletAreaD = 132, 1891) / 2.2
                Case 1
                    Weight = Switch(InletAreaD = 48, 270, InletAreaD = 54, 315, InletAreaD = 62, 385, InletAreaD = 70, 475, InletAreaD = 78, 630, InletAreaD = 84, 670, InletAreaD = 88, 725, InletAreaD = 96, 945, InletAreaD = 108, 1155, InletAreaD = 120, 1375, InletAreaD = 132, 1600) / 2.2
                Case 2
                    Weight = Switch(InletAreaD = 48, 235, InletAreaD = 54, 270, InletAreaD = 62, 320, InletAreaD = 70, 410, InletAreaD = 78, 520, InletAreaD = 84, 550, InletAreaD = 88, 615, InletAreaD = 96, 815, InletAreaD = 108, 995, InletAreaD = 120, 1135, InletAreaD = 132, 1330) / 2.2
            End Select
        End If

        If FieldInsta = True Then
            ' Field install adds a per-diameter allowance, also in pounds.
            Weight += Switch(InletAreaD = 48, 0, InletAreaD = 54, 0, InletAreaD = 62, 11, InletAreaD = 70, 25, InletAreaD = 78, 4, InletAreaD = 84, 33, InletAreaD = 88, 36, InletAreaD = 96, 40, InletAreaD = 108, 46, InletAreaD = 120, 32, InletAreaD = 132, 0) / 2.2
        End If
        ' kg - end of weight determination

        RH1 *= 100
        ' Converts RH back to percent for the caller and converts the face velocities from fpm to
        ' m/s (1 fpm = 0.00508 m/s).
        RH2 *= 100
        RH3 *= 100
        RH4 *= 100

        fvels *= 0.00508
        fvele *= 0.00508
    End Sub
    ''' <summary>
    ''' Passive model: derives relative-humidity and enthalpy effectiveness from dimensionless wheel
    ''' speed and face velocity, then corrects them with tabulated factors for NTU, supply and
    ''' regeneration temperatures, regeneration RH and flow ratio. It builds state 2 from RH and
    ''' enthalpy, and state 4 from a mass balance with mf1 and mf3, the supply and exhaust mass
    ''' flows in kg/s. It expects RH1 and RH3 as fractions and uses sea-level pressure regardless of
    ''' Elevation. It clamps out-of-range RPM, T1C, T3C, RH1 and RH3 in place; every clamp appends
    ''' to ErrMsg and sets Err.
    ''' </summary>
    Public Sub Calculs_Passive(mf1 As Double, mf3 As Double)
        'Hypotheses
        Dim Availablearrangement(16, 1) As Double
        'Variables
        Dim rotoraera As Double
        Dim fyDeltaH As Double
        Dim fyDeltaH_Av As Double
        Dim RPMmax As Double
        Dim RPMnd As Double
        Dim RPMef_ND As Double
        Dim RPMef_ND_passive As Double
        Dim FaceVelocity As Double
        Dim NTUbase As Double
        Dim Dwpressdrop As Double
        Dim FlowRatio As Double

        ' Half the wheel face in ft2 from the diameter in millimetres, like Acomp in Calculs but
        ' without rounding the diameter.
        rotoraera = (Pi * (D / 25.4 / 12) ^ 2) / 4 / 2                      'cross-sectionnal area of each side in ft2

        ' CHECKING CORRUGATION (3 choix)
        Select Case Corrugation
            ' Per-corrugation multipliers on the dimensionless speed (fyDeltaH) and on the NTU
            ' base (fyDeltaH_Av); corrugation 1 is the reference at 1.
            Case 0
                fyDeltaH = 1.211
                fyDeltaH_Av = 1.501
            Case 1
                fyDeltaH = 1
                fyDeltaH_Av = 1
            Case 2
                fyDeltaH = 0.70951
                fyDeltaH_Av = 0.45782
        End Select

        ' Availablearrangement is scratch space for fit coefficients. These two define the speed
        ' correlation and are overwritten just below by the face-velocity correlation, so RPMef_ND
        ' must be computed before that overwrite.
        Availablearrangement(1, 1) = 7.7139E-11
        Availablearrangement(2, 1) = 93.143
        RPMmax = 0.45
        RPM = RPM
        ' Dimensionless speed = area × rpm / cfm. A 48 in wheel (6.283 ft2) at 0.2 rpm and 6000
        ' cfm gives 2.094e-4, and multiplying by 93.143 gives about 0.0195.
        RPMnd = rotoraera * RPM / cfms
        RPMef_ND = Availablearrangement(1, 1) + Availablearrangement(2, 1) * RPMnd
        RPMef_ND_passive = fyDeltaH * RPMef_ND
        FaceVelocity = cfms / rotoraera
        Availablearrangement(1, 1) = -0.023025
        Availablearrangement(2, 1) = 1982.592559
        Availablearrangement(3, 1) = 46.796017
        ' NTUbase = c0 + c1/V + c2/V² in face velocity. At 6000 cfm on 6.283 ft2, V ≈ 955 fpm and
        ' NTUbase ≈ -0.023 + 2.076 ≈ 2.05, inside the 0.158–12.63 window checked below.
        NTUbase = Availablearrangement(1, 1) + Availablearrangement(2, 1) * FaceVelocity ^ -1 + Availablearrangement(3, 1) * FaceVelocity ^ -2
        Dwpressdrop = fyDeltaH_Av * NTUbase

        FlowRatio = cfms / cfme

        ' Each limit below clamps the value and sets Err. For RPM, T1C, T3C, RH1 and RH3 the
        ' clamped value is written to the property, while Dwpressdrop, RPMef_ND_passive and
        ' FlowRatio are clamped only locally. RPMef_ND_passive was computed from the unclamped
        ' RPM.
        If RPM > RPMmax Then
            RPM = RPMmax
            ErrMsg = ErrMsg + vbCrLf + "Entered RPM is too high for wheel design max=" + RPMmax.ToString
            Err = True
        End If
        If (T1C < 4) Then
            T1C = 4
            ErrMsg += vbCrLf + "Cooling coil leaving air temperature is too low."
            Err = True
        End If
        If (T1C > 22.5) Then
            T1C = 22.5
            ErrMsg += vbCrLf + "Cooling coil leaving air temperature is too high"
            Err = True
        End If
        If (T3C < 18) Then
            T3C = 18
            ErrMsg += vbCrLf + "Regenaration air temperature is too low"
            Err = True
        End If
        If (T3C > 42) Then
            T3C = 42
            ErrMsg += vbCrLf + "Regenaration air temperature is too high"
            Err = True
        End If
        If (RH3 < 0.07) Then
            RH3 = 0.07
            ErrMsg += vbCrLf + "Regenaration air humidity is too low"
            Err = True
        End If
        If (RH3 > 0.82) Then
            RH3 = 0.82
            ErrMsg += vbCrLf + "Regenaration air humidity is too high"
            Err = True
        End If
        ' Supply air must be between 0.9 and 1 RH as a fraction.
        If (RH1 < 0.9) Then
            RH1 = 0.9
            ErrMsg += vbCrLf + "Cooling coil leaving air humidity is too low"
            Err = True
            RH1 = 0.9
        End If
        If (RH1 > 1) Then
            RH1 = 1
            ErrMsg += vbCrLf + "Cooling coil leaving air humidity is too high"
            Err = True
            RH1 = 1
        End If
        If (Dwpressdrop < 0.158) Then
            ErrMsg += vbCrLf + "Airflow is too high, change wheel selection"
            Err = True
            Dwpressdrop = 0.158
        End If
        If (Dwpressdrop > 12.63) Then
            ErrMsg += vbCrLf + "Airflow is too low, change wheel selection"
            Err = True
            Dwpressdrop = 12.63
        End If
        If (RPMef_ND_passive < 0.001) Then
            ErrMsg += vbCrLf + "RPM is too low"
            Err = True
            RPMef_ND_passive = 0.001
        End If
        If (RPMef_ND_passive > 0.1644) Then
            ErrMsg += vbCrLf + "RPM is too high"
            Err = True
            RPMef_ND_passive = 0.1644
        End If
        ' The flow ratio cfms/cfme is limited to 0.5–2.
        If (FlowRatio > 2) Then
            ErrMsg += vbCrLf + "Unbalanced flow out of range (range is 50%-200%)"
            Err = True
            FlowRatio = 2
        End If
        If (FlowRatio < 0.5) Then
            ErrMsg += vbCrLf + "Unbalanced flow out of range (range is 50%-200%)"
            Err = True
            FlowRatio = 0.5
        End If

        ' Five coefficients for custom_exp, indexed from 1, with index 0 unused; the speed value
        ' is divided by 5.48 before the curve is applied.
        Dim CFMref_DH(5, 1) As Double
        CFMref_DH(1, 1) = 1.1895
        CFMref_DH(2, 1) = 378.3
        CFMref_DH(3, 1) = 0.8942
        CFMref_DH(4, 1) = 159.86
        CFMref_DH(5, 1) = 0.0025887
        Dim effRPM As Double = custom_exp(RPMef_ND_passive / 5.48, CFMref_DH)

        Dim Factors(17) As Double
        Factors(1) = 0.79
        Factors(2) = 0.7
        Factors(3) = 0.85
        Dim NTUvec(3) As Double
        NTUvec(1) = 1.58
        NTUvec(2) = 6.32
        NTUvec(3) = 12.64
        ' EffMatrix rows follow RH3vec and its columns follow NTUvec, matching DoubleInterpolate's
        ' matrix(x index, y index) order; the lowest-NTU column is 1 for every RH. The end values
        ' 0.069999 and 0.820001 sit just outside the RH3 clamp, so a clamped RH3 always lies
        ' inside the table.
        Dim EffMatrix(4, 3) As Double
        Dim RH3vec(4) As Double
        RH3vec(1) = 0.069999
        RH3vec(2) = 0.2
        RH3vec(3) = 0.5
        RH3vec(4) = 0.820001
        EffMatrix(1, 1) = 1
        EffMatrix(1, 2) = Factors(1)
        EffMatrix(1, 3) = Factors(2)
        EffMatrix(2, 1) = 1
        EffMatrix(2, 2) = Factors(1)
        EffMatrix(2, 3) = Factors(2)
        EffMatrix(3, 1) = 1
        EffMatrix(3, 2) = Factors(3)
        EffMatrix(3, 3) = Factors(3)
        EffMatrix(4, 1) = 1
        EffMatrix(4, 2) = Factors(3)
        EffMatrix(4, 3) = Factors(3)
        ' Example: RH3 = 0.35 and Dwpressdrop = 3.95 fall between RH rows 2–3 and NTU columns 1–2.
        ' Interpolating along RH gives 1 and 0.82, and interpolating halfway along NTU gives 0.91.
        Dim corrNTU As Double = DoubleInterpolate(NTUvec, RH3vec, EffMatrix, Dwpressdrop, RH3)

        'Correction selon la temperature du cc
        Dim Inletdrybulbmean(5) As Double
        ' The table ends 3.99 and 22.51 just enclose the 4–22.5 clamp on T1C. At T1C = 9.5,
        ' LinearInterpolate brackets 8 and 11 and returns 0.9125 + 0.0875×1.5/3 ≈ 0.956.
        Inletdrybulbmean(1) = 3.99
        Inletdrybulbmean(2) = 8
        Inletdrybulbmean(3) = 11
        Inletdrybulbmean(4) = 14
        Inletdrybulbmean(5) = 22.51
        Factors(4) = 0.848
        Factors(5) = 0.9125
        Factors(6) = 1.216
        Dim Inletdrybulbmeantemp(5) As Double
        Inletdrybulbmeantemp(1) = Factors(4)
        Inletdrybulbmeantemp(2) = Factors(5)
        Inletdrybulbmeantemp(3) = 1
        Inletdrybulbmeantemp(4) = 1
        Inletdrybulbmeantemp(5) = Factors(6)
        Dim corrT1 As Double
        corrT1 = LinearInterpolate(Inletdrybulbmean, Inletdrybulbmeantemp, T1C)

        Factors(7) = 0.476
        Factors(8) = 0.562
        Factors(9) = 1.225
        Factors(10) = 1.192
        Factors(11) = 1.211
        Factors(12) = 1.14
        Factors(13) = 1.137
        Dim corrA As Double
        Dim corrB As Double
        ' corrA and corrB interpolate in reciprocal space between 1 and an end factor: corrA =
        ' 1/(1/1.137 + 0.263×(1 - 1/1.137)) ≈ 1.097 and corrB = 1/(1 + 0.571×(1/0.95 - 1)) ≈
        ' 0.971.
        corrA = 1 / (1 / Factors(13) + 0.2631578947368421 * (1 - 1 / Factors(13)))
        Factors(14) = 0.95
        corrB = 1 / (1 + 0.5714285714285714 * (1 / Factors(14) - 1))

        'Correction selon l'humidite et la temperature de regeneration
        Dim RHstandard(5) As Double
        RHstandard(1) = 0.0699
        RHstandard(2) = 0.2
        RHstandard(3) = 0.5
        RHstandard(4) = 0.6
        RHstandard(5) = 0.8201
        Dim Inletdrybulb(5) As Double
        Inletdrybulb(1) = 17.7
        Inletdrybulb(2) = 23
        Inletdrybulb(3) = 35
        Inletdrybulb(4) = 39
        Inletdrybulb(5) = 42.01
        ' The first index follows Inletdrybulb (T3C) and the second follows RHstandard (RH3),
        ' matching DoubleInterpolate's order; every entry in the 35 °C row is 1.
        Dim RHstandardMatrix(5, 5) As Double
        RHstandardMatrix(1, 5) = Factors(7)
        RHstandardMatrix(2, 5) = Factors(8)
        RHstandardMatrix(3, 5) = 1
        RHstandardMatrix(4, 5) = 1
        RHstandardMatrix(5, 5) = 1
        RHstandardMatrix(1, 4) = Factors(7)
        RHstandardMatrix(2, 4) = Factors(8)
        RHstandardMatrix(3, 4) = 1
        RHstandardMatrix(4, 4) = 1
        RHstandardMatrix(5, 4) = 1
        RHstandardMatrix(1, 3) = Factors(9)
        RHstandardMatrix(2, 3) = Factors(10)
        RHstandardMatrix(3, 3) = 1
        RHstandardMatrix(4, 3) = 1
        RHstandardMatrix(5, 3) = 1
        RHstandardMatrix(1, 2) = Factors(11)
        RHstandardMatrix(2, 2) = Factors(12)
        RHstandardMatrix(3, 2) = 1
        RHstandardMatrix(4, 2) = 1
        RHstandardMatrix(5, 2) = 1
        RHstandardMatrix(1, 1) = Factors(13)
        RHstandardMatrix(2, 1) = corrA
        RHstandardMatrix(3, 1) = 1
        RHstandardMatrix(4, 1) = corrB
        RHstandardMatrix(5, 1) = Factors(14)
        Dim corrRH3T3 As Double
        corrRH3T3 = DoubleInterpolate(RHstandard, Inletdrybulb, RHstandardMatrix, RH3, T3C)

        Factors(15) = 2.93
        Factors(16) = 1.4658
        Factors(17) = 1.5928499999999999
        ' Filled from the top index down, but the x values still ascend with the index, as
        ' Array.BinarySearch requires. Between 0.48 and 0.52 RH the factor stays flat at 1.
        Dim RHcorr(6) As Double
        RHcorr(6) = Factors(15)
        RHcorr(5) = Factors(15)
        RHcorr(4) = 1
        RHcorr(3) = 1
        RHcorr(2) = Factors(16)
        RHcorr(1) = Factors(17)
        Dim RHcorrX(6) As Double
        RHcorrX(6) = 0.8201
        RHcorrX(5) = 0.6
        RHcorrX(4) = 0.52
        RHcorrX(3) = 0.48
        RHcorrX(2) = 0.2
        RHcorrX(1) = 0.0699
        Dim corrRH3 As Double
        Dim corrTotal As Double
        Dim effRH As Double
        corrRH3 = LinearInterpolate(RHcorrX, RHcorr, RH3)
        ' The four corrections multiply together, and dividing the speed-based effectiveness by
        ' the product lowers it when the product exceeds 1.
        corrTotal = corrNTU * corrT1 * corrRH3T3 * corrRH3
        effRH = effRPM / corrTotal

        'FOR CALCULATIONS
        Dim Patm As Double
        Dim TEMP1K As Double
        Dim TEMP2K As Double
        Dim TEMP3K As Double
        Dim TEMP4K As Double
        Dim Ps1 As Double
        Dim Ps2 As Double
        Dim Ps3 As Double
        Dim Ps4 As Double
        Dim f1 As Double
        Dim f2 As Double
        Dim f3 As Double
        Dim f4 As Double
        Dim W1sat As Double
        Dim W3sat As Double
        Dim Wratio As Double
        Dim Kf As Double
        Dim effEnth As Double

        ' Sea-level pressure here, regardless of Elevation or FlagStd.
        Patm = 101325
        TEMP1K = T1C + 273.15
        Ps1 = Ps(TEMP1K)
        f1 = f(T1C, Patm, TEMP1K, Ps1)
        W1 = WfromRH(RH1, f1, Ps1, Patm)
        E1 = Enthalpy(T1C, W1)
        TEMP3K = T3C + 273.15
        Ps3 = Ps(TEMP3K)
        f3 = f(T3C, Patm, TEMP3K, Ps3)
        W3 = WfromRH(RH3, f3, Ps3, Patm)
        E3 = Enthalpy(T3C, W3)
        W1sat = WfromRH(1, f1, Ps1, Patm)
        W3sat = WfromRH(1, f3, Ps3, Patm)
        ' Wratio compares actual to saturated humidity ratios, summed over both inlets. Above 0.6
        ' the temperature table sets Kf; otherwise the low-humidity table does.
        Wratio = (W3 + W1) / (W3sat + W1sat)

        Dim KF_TempX(7) As Double
        Dim KF_TempY(7) As Double
        Dim KF_RHX(4) As Double
        Dim KF_RHY(4) As Double
        KF_TempX(1) = 17.7
        KF_TempX(2) = 19
        KF_TempX(3) = 23
        KF_TempX(4) = 35
        KF_TempX(5) = 36
        KF_TempX(6) = 39
        KF_TempX(7) = 42.01
        KF_TempY(1) = 2.7
        KF_TempY(2) = 2.7
        KF_TempY(3) = 1.07
        KF_TempY(4) = 1
        KF_TempY(5) = 1
        KF_TempY(6) = 0.79
        KF_TempY(7) = 0.79
        KF_RHX(1) = 17.7
        KF_RHX(2) = 35
        KF_RHX(3) = 36
        KF_RHX(4) = 42.01
        KF_RHY(1) = 0.96
        KF_RHY(2) = 1
        KF_RHY(3) = 1
        KF_RHY(4) = 1.98
        If Wratio > 0.6 Then
            Kf = LinearInterpolate(KF_TempX, KF_TempY, T3C)
        Else
            Kf = LinearInterpolate(KF_RHX, KF_RHY, T3C)
        End If

        Dim EnthCoef(5) As Double
        EnthCoef(1) = 365.65
        EnthCoef(2) = -772.05
        EnthCoef(3) = 621.05
        EnthCoef(4) = -224.63
        EnthCoef(5) = 31.759
        ' Enthalpy effectiveness: a quartic in Wratio divided by Kf and scaled by the
        ' dimensionless speed, so it grows linearly with rpm before the flow and RH corrections.
        effEnth = (EnthCoef(1) * Wratio ^ 4 + EnthCoef(2) * Wratio ^ 3 + EnthCoef(3) * Wratio ^ 2 + EnthCoef(4) * Wratio ^ 1 + EnthCoef(5) * Wratio ^ 0) / Kf * RPMef_ND_passive

        'Correction pour debits non balances
        If FlowRatio < 0.5 Then
            FlowRatio = 0.5
        ElseIf FlowRatio > 2 Then
            FlowRatio = 2
        ElseIf Math.Abs(1 - FlowRatio) < 0.05 Then
            FlowRatio = 1
        End If

        ' These arrays are replaced by zero-based literals, so LinearInterpolate uses every
        ' element; the end values 0.499 and 2.01 enclose the 0.5–2 limit.
        Dim VRoper(4) As Double
        VRoper = New Double() {0.499, 0.75, 1, 1.33, 2.01}
        Dim RHeffHi(4) As Double
        RHeffHi = New Double() {0.86, 0.92, 1, 1.12, 1.34}
        Dim EnthEffHi(4) As Double
        EnthEffHi = New Double() {0.9, 0.95, 1, 1.74, 1.85}
        Dim corrRHhi As Double
        Dim corrEnthHi As Double
        corrRHhi = LinearInterpolate(VRoper, RHeffHi, FlowRatio)
        corrEnthHi = LinearInterpolate(VRoper, EnthEffHi, FlowRatio)
        Dim VRoperLo(2) As Double
        VRoperLo = New Double() {0.499, 1, 2.01}
        Dim RHeffLo(2) As Double
        RHeffLo = New Double() {0.81, 1, 1.07}
        Dim EnthEffLo(2) As Double
        EnthEffLo = New Double() {0.42, 1, 1.14}
        Dim corrRHlo As Double
        Dim corrEnthLo As Double
        corrRHlo = LinearInterpolate(VRoperLo, RHeffLo, FlowRatio)
        corrEnthLo = LinearInterpolate(VRoperLo, EnthEffLo, FlowRatio)

        Dim RH3lim As Double
        Dim wRH As Double
        Dim corrRH As Double
        Dim corrEnth As Double
        ' Blends the low-RH (0.2) and high-RH (0.5) tables with wRH = (RH3 limited to 0.2–0.5,
        ' minus 0.2)/0.3. At RH3 = 0.35 and FlowRatio = 0.75, wRH = 0.5, corrRHhi = 0.92 and
        ' corrRHlo ≈ 0.905, so corrRH ≈ 0.913.
        If RH3 > 0.5 Then
            RH3lim = 0.5
        ElseIf RH3 < 0.2 Then
            RH3lim = 0.2
        Else
            RH3lim = RH3
        End If
        wRH = (RH3lim - 0.2) / 0.3
        corrRH = (1 - wRH) * corrRHlo + wRH * corrRHhi
        corrEnth = (1 - wRH) * corrEnthLo + wRH * corrEnthHi
        ' Both effectiveness values are capped at 1.
        effEnth /= corrEnth
        If effEnth > 1 Then
            effEnth = 1
        End If
        effRH /= corrRH
        If effRH > 1 Then
            effRH = 1
        End If

        'Supply air off wheel
        RH2 = RH1 - effRH * (RH1 - RH3)
        ' RH2, set just above, moves from RH1 toward RH3 by effRH, and E2 moves toward E3 by
        ' effEnth. T_from_E_RH then finds the dry bulb with that enthalpy and RH, after which W2
        ' and E2 are rebuilt from T2C and RH2 so the three agree.
        E2 = E1 + effEnth * (E3 - E1)
        T2C = T_from_E_RH(E2, RH2)
        TEMP2K = T2C + 273.15
        Ps2 = Ps(TEMP2K)
        f2 = f(T2C, Patm, TEMP2K, Ps2)
        W2 = WfromRH(RH2, f2, Ps2, Patm)
        E2 = Enthalpy(T2C, W2)

        'Capacite d'adsorption de la roue
        Dim MassA As Double
        ' Moisture capacity check: desiccant mass is a quadratic in the diameter in inches, and
        ' the isotherm Wmax/(1 - K + K/RH) gives the loading at each RH (Wmax at RH 1). Half the
        ' loading difference times mass/1000 is what one half turn can hold.
        Dim MassB As Double
        Dim DWweigth As Double
        Dim Kads As Double
        Dim Wmax As Double
        Dim WaterCap As Double
        Dim HalfTurn As Double
        Dim dW As Double
        Dim massFlow As Double
        If Corrugation = 0 Then
            MassA = 269.34
            MassB = -633.93
        ElseIf Corrugation = 1 Then
            MassA = 222.48
            MassB = -523.62
        ElseIf Corrugation = 2 Then
            MassA = 157.87
            MassB = -371.44
        End If
        DWweigth = MassA * (D / 25.4) ^ 2 + MassB * (D / 25.4)
        Kads = 3.4
        Wmax = 0.01024
        Dim Wads1 As Double = Wmax / (1 - Kads + Kads / RH1)
        Dim Wads3 As Double
        Wads3 = Wmax / (1 - Kads + Kads / RH3)
        WaterCap = (Wads1 - Wads3) * DWweigth / 1000 / 2
        ' Seconds per half revolution, so 0.2 rpm gives 150 s. massFlow converts cfm to m3/s with
        ' 0.0004719474 and applies 1.21 kg/m3.
        HalfTurn = 60 / RPM / 2
        dW = W1 - W2
        massFlow = cfms * 0.0004719474 * 1.21
        ' If the supply would give up more water in one half turn than the wheel can adsorb, the
        ' drop in humidity ratio is limited to capacity/(mass flow × time), and RH2 and E2 are
        ' recomputed; T2C is kept.
        If massFlow * HalfTurn * dW > WaterCap Then
            Dim dWmax As Double = WaterCap / massFlow / HalfTurn
            W2 = W1 - dWmax
            RH2 = RelativeHumidity(W2, f2, Ps2, Patm)
            E2 = Enthalpy(T2C, W2)
        End If

        'Exhaust off wheel
        T4C = T3C - mf1 / mf3 * (T2C - T1C)
        ' State 4, with T4C set just above, comes from a mass balance: the exhaust changes by
        ' mf1/mf3 times the supply change, in the opposite direction. With mf1 = mf3 and T2C - T1C
        ' = 3, T4C = T3C - 3.
        W4 = W3 - mf1 / mf3 * (W2 - W1)
        TEMP4K = T4C + 273.15
        Ps4 = Ps(TEMP4K)
        f4 = f(T4C, Patm, TEMP4K, Ps4)
        RH4 = RelativeHumidity(W4, f4, Ps4, Patm)
        E4 = Enthalpy(T4C, W4)
        ' SEffec is in percent. LEffec is assigned the grains removed per pound ((W1 - W2)×7000),
        ' which is the quantity the RPM search in Calculs maximises; a negative value means the
        ' supply gained moisture.
        SEffec = 100 * (T2C - T1C) / (T3C - T1C)
        Dim LatGrains As Double
        LatGrains = (W1 - W2) * 7000
        LEffec = LatGrains
        If LatGrains < 0 Then
            ErrMsg += vbCrLf + "Regenaration air relative humidity is too high to dehumidify the supply air."
            Err = True
        End If
    End Sub

#Region "Fonctions"
    ''' <summary>
    ''' Saturation vapour pressure in Pa from absolute temperature. Below 273.15 K it uses an
    ''' ice-side polynomial in TK; above, it builds a quadratic from the transformed temperature
    ''' Theta and takes the fourth power of its root in MPa, hence the 10^6 factor.
    ''' </summary>
    Public Function Ps(TK As Double) As Double
        'Basees sur publication NIST
        'Si TK est <273.15 , IceEq
        'Si TK est >273.15 , LiquideEq
        If TK < 273.15 Then
            Ps = -1922159.5948 + 40288.865238 * TK - 338.50127537 * TK ^ 2 + 1.425383278154 * TK ^ 3 - 0.0030089728993999997 * TK ^ 4 + 2.5482607834999997E-06 * TK ^ 5
        Else
            Dim Theta As Double = TK / 1 - 0.23855557567849 / (TK / 1 - 650.17534844798)
            Dim A As Double = Theta ^ 2 + 1167.0521452767 * Theta - 724213.16703206
            Dim B As Double = -17.073846940092 * Theta ^ 2 + 12020.82470247 * Theta - 3232555.0322333
            Dim C As Double = 14.91510861353 * Theta ^ 2 - 4823.2657361591 * Theta + 405113.40542057
            Ps = Math.Pow(10, 6) * (2 * C / (-B + (B ^ 2 - 4 * A * C) ^ 0.5)) ^ 4
        End If

    End Function
    ''' <summary>
    ''' Blend of two saturating exponentials, e1 = a(1 - e^(-abx)) and e2 = c(1 - e^(-cd(x+f))),
    ''' weighted by r2 = (1 - e^(-f))/(1 - e^(-(x+f))); the /100 factors cancel. At x = 0, r2 = 1
    ''' and the result is e1 = 0; as x grows, r2 falls toward 1 - e^(-f) and the result approaches
    ''' e2. It reads p(1,1) to p(5,1), so p needs at least 5 rows and 2 columns.
    ''' </summary>
    Public Function custom_exp(x As Double, p As Double(,)) As Double
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim d As Double
        Dim f As Double
        Dim e1 As Double
        Dim e2 As Double
        Dim e3 As Double
        Dim r1 As Double
        Dim r2 As Double

        a = p(1, 1)
        b = p(2, 1)
        c = p(3, 1)
        d = p(4, 1)
        f = p(5, 1)

        e1 = a * (1 - Math.Exp(-a * b * x))
        e2 = c * (1 - Math.Exp(-c * d * (x + f)))
        e3 = 1 / (1 - Math.Exp(-(x + f)))
        e3 = e3 / 100
        r1 = 1 / (1 - Math.Exp(-(0 + f)))
        r1 = r1 / 100
        r2 = e3 / r1
        custom_exp = (1 - r2) * e2 + r2 * e1
    End Function
    ''' <summary>
    ''' Array.BinarySearch needs xVector in ascending order. An exact hit returns the matching y;
    ''' otherwise the negative result is the complement of the insertion point k, so Math.Abs gives
    ''' k + 1 and the bracket is k - 1, k. Searching 9.5 in {0, 3.99, 8, 11, 14, 22.51} returns -4,
    ''' giving i1 = 2 (8) and i2 = 3 (11). Every caller in this class clamps its input inside the
    ''' table ends first.
    ''' </summary>
    Public Function LinearInterpolate(xVector() As Double, yVector() As Double, xValue As Double) As Double
        '===========================================================================
        'Purpose:   Linear interpolation based on one-dimensional vectors.
        '===========================================================================
        Dim index As Integer
        index = Array.BinarySearch(xVector, xValue)

        If index >= 0 Then
            LinearInterpolate = yVector(index)
        Else
            Dim i1 As Integer: i1 = Math.Abs(index) - 2
            Dim i2 As Integer: i2 = Math.Abs(index) - 1

            If i1 < 0 Then i1 = 0
            If i2 >= xVector.Length Then i2 = xVector.Length - 1

            Dim x1 As Double: x1 = xVector(i1)
            Dim x2 As Double: x2 = xVector(i2)
            Dim y1 As Double: y1 = yVector(i1)
            Dim y2 As Double: y2 = yVector(i2)

            LinearInterpolate = y1 + (y2 - y1) * (xValue - x1) / (x2 - x1)
        End If
    End Function
    ''' <summary>
    ''' Tables are indexed from 1: index 0 is ignored by the lower clamp, values at or below element
    ''' 1 use the first cell pair, and matrix is read as matrix(x index, y index). It interpolates
    ''' along x in two columns, then along y between those two results. Below the first grid value
    ''' the bracket stays at the first pair, and the formula extrapolates linearly.
    ''' </summary>
    Public Function DoubleInterpolate(yVector() As Double, xVector() As Double, matrix(,) As Double, yValue As Double, xValue As Double) As Double
        '===========================================================================
        'Purpose:   Double interpolation based on two-dimensional vectors and matrix.
        '           Based on valid limits on both vector to evaluate appropriate value from matrix.
        '===========================================================================
        Dim i1 As Integer
        If xValue <= xVector(1) Then
            i1 = 1
        ElseIf xValue >= xVector(xVector.Length - 1) Then
            i1 = xVector.Length - 1
        Else
            i1 = Array.BinarySearch(xVector, xValue)
            ' The complement of the insertion point k becomes k - 1, the lower bracket index; j1
            ' below is found the same way.
            If i1 < 0 Then i1 = Math.Abs(i1) - 2
        End If

        Dim j1 As Integer
        If yValue <= yVector(1) Then
            j1 = 1
        ElseIf yValue >= yVector(yVector.Length - 1) Then
            j1 = yVector.Length - 1
        Else
            j1 = Array.BinarySearch(yVector, yValue)
            If j1 < 0 Then j1 = Math.Abs(j1) - 2
        End If

        Dim i2 As Integer: i2 = i1 + 1
        Dim j2 As Integer: j2 = j1 + 1

        Dim xy11 As Double: xy11 = matrix(i1, j1)
        Dim xy12 As Double: xy12 = matrix(i1, j2)
        Dim xy21 As Double: xy21 = matrix(i2, j1)
        Dim xy22 As Double: xy22 = matrix(i2, j2)

        Dim x1 As Double: x1 = xVector(i1)
        Dim x2 As Double: x2 = xVector(i2)
        Dim y1 As Double: y1 = yVector(j1)
        Dim y2 As Double: y2 = yVector(j2)

        Dim i As Double: i = xy11 + (xy21 - xy11) * (xValue - x1) / (x2 - x1)
        Dim j As Double: j = xy12 + (xy22 - xy12) * (xValue - x1) / (x2 - x1)

        DoubleInterpolate = i + (j - i) * (yValue - y1) / (y2 - y1)
    End Function
    ''' <summary>
    ''' Enhancement factor by Newton iteration on v0ld, starting just below 1. Each pass builds
    ''' sixteen residual terms and their derivatives, stops when the signed step ASum/BSum drops
    ''' below 1e-9 or after 101 passes, and otherwise subtracts the step. The result is the
    ''' exponential of terms 1 to 15 at the final v0ld, leaving out term 0, which only drives the
    ''' iteration.
    ''' </summary>
    Public Function f(TC As Double, P As Double, TK As Double, Ps As Double) As Double
        'Facteur d'augmentation, base sur publication NIST
        Dim ASum As Double
        Dim BSum As Double
        Dim i As Integer
        Dim iter As Integer
        Dim kT As Double
        Dim The0 As Double
        Dim Ar As Double
        Dim Be As Double
        Dim bm As Double
        Dim Bm0 As Double
        Dim Coef(33, 2) As Double
        Dim ReducedVariables(15) As Double
        Dim ACoef(15) As Double
        Dim vLiq As Double
        Dim Baa As Double
        Dim Baw As Double
        Dim Bww As Double
        Dim Caaa As Double
        Dim Caaw As Double
        Dim Caww As Double
        Dim Cwww As Double
        Dim v0ld As Double

        'Les calculs commencent
        If (TC >= 180) Then
            ' kT is 0 at 180 °C and above; below that it comes from a rational fit in °C.
            kT = 0
        Else
            kT = 0.001 * ((0.0007120189263000001 + 5.200072758E-06 * TC) / (1 + 0.01093290154 * TC - 3.305044473E-05 * TC ^ 2)) ^ 2
        End If
        The0 = 1000 / (TC + 273.15)
        Ar = Math.Exp(-19.786773 + 23.393048 * The0 - 9.8984983 * The0 ^ 2 + 2.2363172 * The0 ^ 3 - 0.29618434 * The0 ^ 4 + 0.017084932 * The0 ^ 5)
        Be = -288743.088 + 111167.594 * The0 + 491323.518 / The0 - 27988.2964 * The0 ^ 2 - 529382.752 / The0 ^ 2 + 4444.4453 * The0 ^ 3 + 328398.259 / The0 ^ 3 - 404.94098 * The0 ^ 4 - 89505.6879 / The0 ^ 4 + 16.1931127 * The0 ^ 5
        bm = 0.22 / Ar + 0.78 / Be
        Bm0 = 0.0001 * bm / 101325

        Coef(0, 0) = 0 : Coef(0, 1) = -2 : Coef(0, 2) = 0.14632971213167
        Coef(1, 0) = 0 : Coef(1, 1) = -1 : Coef(1, 2) = -0.84548187169114
        Coef(2, 0) = 0 : Coef(2, 1) = 0 : Coef(2, 2) = -3.7563603672040005
        Coef(3, 0) = 0 : Coef(3, 1) = 1 : Coef(3, 2) = 3.3855169168385
        Coef(4, 0) = 0 : Coef(4, 1) = 2 : Coef(4, 2) = -0.95791963387872
        Coef(5, 0) = 0 : Coef(5, 1) = 3 : Coef(5, 2) = 0.15772038513228
        Coef(6, 0) = 0 : Coef(6, 1) = 4 : Coef(6, 2) = -0.016616417199501
        Coef(7, 0) = 0 : Coef(7, 1) = 5 : Coef(7, 2) = 0.00081214629983568
        Coef(8, 0) = 1 : Coef(8, 1) = -9 : Coef(8, 2) = 0.00028319080123804
        Coef(9, 0) = 1 : Coef(9, 1) = -7 : Coef(9, 2) = -0.00060706301565874
        Coef(10, 0) = 1 : Coef(10, 1) = -1 : Coef(10, 2) = -0.018990068218419004
        Coef(11, 0) = 1 : Coef(11, 1) = 0 : Coef(11, 2) = -0.032529748770505004
        Coef(12, 0) = 1 : Coef(12, 1) = 1 : Coef(12, 2) = -0.021841717175414
        Coef(13, 0) = 1 : Coef(13, 1) = 3 : Coef(13, 2) = -5.283835796993001E-05
        Coef(14, 0) = 2 : Coef(14, 1) = -3 : Coef(14, 2) = -0.00047184321073267
        Coef(15, 0) = 2 : Coef(15, 1) = 0 : Coef(15, 2) = -0.00030001780793026
        Coef(16, 0) = 2 : Coef(16, 1) = 1 : Coef(16, 2) = 4.7661393906987E-05
        Coef(17, 0) = 2 : Coef(17, 1) = 3 : Coef(17, 2) = -4.4141845330846005E-06
        Coef(18, 0) = 2 : Coef(18, 1) = 17 : Coef(18, 2) = -7.2694996297594E-16
        Coef(19, 0) = 3 : Coef(19, 1) = -4 : Coef(19, 2) = -3.1679644845054E-05
        Coef(20, 0) = 3 : Coef(20, 1) = 0 : Coef(20, 2) = -2.8270797985312004E-06
        Coef(21, 0) = 3 : Coef(21, 1) = 6 : Coef(21, 2) = -8.5205128120103E-10
        Coef(22, 0) = 4 : Coef(22, 1) = -5 : Coef(22, 2) = -2.2425281908000003E-06
        Coef(23, 0) = 4 : Coef(23, 1) = -2 : Coef(23, 2) = -6.517122289560099E-07
        Coef(24, 0) = 4 : Coef(24, 1) = 10 : Coef(24, 2) = -1.4341729937924E-13
        Coef(25, 0) = 5 : Coef(25, 1) = -8 : Coef(25, 2) = -4.0516996860117E-07
        Coef(26, 0) = 8 : Coef(26, 1) = -11 : Coef(26, 2) = -1.2734301741641E-09
        Coef(27, 0) = 8 : Coef(27, 1) = -6 : Coef(27, 2) = -1.7424871230634003E-10
        Coef(28, 0) = 21 : Coef(28, 1) = -29 : Coef(28, 2) = -6.876213129553101E-19
        Coef(29, 0) = 23 : Coef(29, 1) = -31 : Coef(29, 2) = 1.4478307828521E-20
        Coef(30, 0) = 29 : Coef(30, 1) = -38 : Coef(30, 2) = 2.6335781662795E-23
        Coef(31, 0) = 30 : Coef(31, 1) = -39 : Coef(31, 2) = -1.1947622640071E-23
        Coef(32, 0) = 31 : Coef(32, 1) = -40 : Coef(32, 2) = 1.8228094581404E-24
        Coef(33, 0) = 32 : Coef(33, 1) = -41 : Coef(33, 2) = -9.3537087292458E-26

        'Volume molaire de l'eau liquide
        For i = 0 To 33
            ' vLiq starts at its default 0 and sums 34 terms, with exponent pairs from columns 0
            ' and 1 and coefficients from column 2; the multiplication by 18.01528 after the loop
            ' scales it by the molar mass of water.
            vLiq = -(461.526 * TK / 16530000.0) * Coef(i, 2) * Coef(i, 0) * (7.1 - P / 16530000.0) ^ (Coef(i, 0) - 1) * (1386 / TK - 1.222) ^ Coef(i, 1) + vLiq
        Next i
        vLiq *= 18.01528

        'Coefficients du viriel
        Baa = 31.831763 - 719.51195 / TK - 6538137.0 / TK ^ 2 + 1592982800.0 / TK ^ 3 - 255888420000.0 / TK ^ 4 + 22300382000000.0 / TK ^ 5 - 8.279346500000001E+14 / TK ^ 6
        Caaa = 1297.5378 + 46021.328 / TK + 40813154.0 / TK ^ 2 - 3202391000.0 / TK ^ 3 + 229647850000.0 / TK ^ 4 - 5368346700000.0 / TK ^ 5 - 211839150000000.0 / TK ^ 6
        Bww = -4965.8164 + 18191886.0 / TK - 29201399505.8 / TK ^ 2 + 27032989000000.0 / TK ^ 3 - 1.6045262E+16 / TK ^ 4 + 6.3750397E+18 / TK ^ 5 - 1.7206027E+21 / TK ^ 6 + 3.1222306000000004E+23 / TK ^ 7 - 3.6643847E+25 / TK ^ 8 + 2.5256562E+27 / TK ^ 9 - 7.929348E+28 / TK ^ 10
        Cwww = -(Math.Pow(10, 6) * Math.Exp(-6.566276606 + 0.3894679516 * TK - 0.0034281020537 * TK ^ 2 + 1.333924918E-05 * TK ^ 3 - 2.726404078E-08 * TK ^ 4 + 2.839369136E-11 * TK ^ 5 - 1.18911433E-14 * TK ^ 6))
        Baw = 32.366097 - 14113.8 / TK - 1244535.0 / TK ^ 2 - 2348789000.0 / TK ^ 4
        Caaw = 482.737 + 105678.0 / TK - 65639400.0 / TK ^ 2 + 29444200000.0 / TK ^ 3 - 3193170000000.0 / TK ^ 4
        Caww = -1000000.0 * Math.Exp(-10.72887 + 3478.04 / TK - 383383.0 / TK ^ 2 + 33406000.0 / TK ^ 3)

        v0ld = 0.99999999
        For iter = 0 To 100
            ReducedVariables(0) = -Math.Log((P - v0ld * P) / Ps)
            ReducedVariables(1) = ((1 + kT * Ps) * (P - Ps) - kT * (P ^ 2 - Ps ^ 2) / 2) / (8314.4 * TK) * vLiq
            ReducedVariables(2) = Math.Log(1 - Bm0 * v0ld * P)
            ReducedVariables(3) = v0ld ^ 2 * P / (8314.4 * TK) * Baa / 1000
            ReducedVariables(4) = -(2 * v0ld ^ 2 * P / (8314.4 * TK)) * Baw / 1000
            ReducedVariables(5) = -((P - Ps - v0ld ^ 2 * P) / (8314.4 * TK)) * Bww / 1000
            ReducedVariables(6) = v0ld ^ 3 * P ^ 2 / (8314.4 * TK) ^ 2 * Caaa / 1000000.0
            ReducedVariables(7) = 3 * v0ld ^ 2 * (1 - 2 * v0ld) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * Caaw / 1000000.0
            ReducedVariables(8) = -(3 * v0ld ^ 2 * (1 - v0ld) * P ^ 2 / (8314.4 * TK) ^ 2) * Caww / 1000000.0
            ReducedVariables(9) = -(((1 + 2 * v0ld) * (1 - v0ld) ^ 2 * P ^ 2 - Ps ^ 2) / (2 * (8314.4 * TK) ^ 2)) * Cwww / 1000000.0
            ReducedVariables(10) = -(v0ld ^ 2 * (1 - 3 * v0ld) * (1 - v0ld) * P ^ 2 / (8314.4 * TK) ^ 2) * Baa * Bww / 1000000.0
            ReducedVariables(11) = -(2 * v0ld ^ 3 * (2 - 3 * v0ld) * P ^ 2 / (8314.4 * TK) ^ 2) * Baa * Baw / 1000000.0
            ReducedVariables(12) = 6 * v0ld ^ 2 * (1 - v0ld) ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * Bww * Baw / 1000000.0
            ReducedVariables(13) = -(3 * v0ld ^ 4 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * Baa ^ 2 / 1000000.0
            ReducedVariables(14) = -(2 * v0ld ^ 2 * (1 - v0ld) * (1 - 3 * v0ld) * P ^ 2 / (8314.4 * TK) ^ 2) * Baw ^ 2 / 1000000.0
            ReducedVariables(15) = -((Ps ^ 2 - (1 + 3 * v0ld) * (1 - v0ld) ^ 3 * P ^ 2) / (2 * (8314.4 * TK) ^ 2)) * Bww ^ 2 / 1000000.0

            ACoef(0) = P / Ps / ((P - v0ld * P) / Ps)
            ACoef(1) = 0
            ACoef(2) = -(Bm0 * P) / (1 - Bm0 * v0ld * P)
            ACoef(3) = 2 * v0ld * P / (8314.4 * TK) * Baa / 1000
            ACoef(4) = -(4 * v0ld * P / (8314.4 * TK)) * Baw / 1000
            ACoef(5) = 2 * v0ld * P / (8314.4 * TK) ^ 2 * Bww / 1000
            ACoef(6) = 3 * v0ld ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * Caaa / 1000000.0
            ACoef(7) = (6 * v0ld - 18 * v0ld ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * Caaw / 1000000.0
            ACoef(8) = -((6 * v0ld - 9 * v0ld ^ 2) * P ^ 2 / (8314.4 * TK) ^ 2) * Caww / 1000000.0
            ACoef(9) = -((6 * v0ld + 6 * v0ld ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * Cwww / 1000000.0
            ACoef(10) = -((2 * v0ld - 12 * v0ld ^ 2 + 12 * v0ld ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * Baa * Bww / 1000000.0
            ACoef(11) = -((12 * v0ld ^ 2 - 24 * v0ld ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * Baa * Baw / 1000000.0
            ACoef(12) = (12 * v0ld - 36 * v0ld ^ 2 + 24 * v0ld ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2 * Bww * Baw / 1000000.0
            ACoef(13) = -(12 * v0ld ^ 3 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * Baa ^ 2 / 1000000.0
            ACoef(14) = -((4 * v0ld - 24 * v0ld ^ 2 + 24 * v0ld ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * Baw ^ 2 / 1000000.0
            ACoef(15) = (-1 - 18 * v0ld + 24 * v0ld ^ 2 - 12 * v0ld ^ 3) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * Bww ^ 2 / 1000000.0

            For i = 0 To 15
                ASum = ReducedVariables(i) + ASum
                BSum = ACoef(i) + BSum
            Next i

            If (ASum / BSum < 0.000000001) Then
                Exit For
            End If
            v0ld = v0ld - ASum / BSum 'Algorithm based on Newton Raphson
            ' The sums are reset only when the iteration continues; on exit, ASum is rebuilt below
            ' from terms 1–15.
            ASum = 0 : BSum = 0
        Next iter
        ASum = 0
        For i = 1 To 15
            ASum = ReducedVariables(i) + ASum
        Next i
        ASum = Math.Exp(ASum)

        f = ASum

    End Function
    ''' <summary>
    ''' Computes the saturation humidity ratio from the enhanced vapour pressure f·Ps, then converts
    ''' RH into a fraction of it. With P = 101325 and f·Ps = 2348 Pa, Pws ≈ 0.014758; at RH 0.5, A ≈
    ''' 0.49414 and W ≈ 0.007293. RH 1 returns Pws, and RH 0 returns 0.
    ''' </summary>
    Private Function WfromRH(RH As Double, f As Double, Ps As Double, P As Double) As Double 'HumRat en fonction de RH
        Dim Pws As Double
        Dim A As Double

        Pws = 0.622107 * f * Ps / (P - f * Ps)
        A = RH / (1 + (1 - RH) * Pws / 0.622107)
        WfromRH = A * Pws

    End Function
    ''' <summary>
    ''' Result in kJ per kg of dry air: 1.006·T plus W·(2501 + 1.805·T). For 25 °C and W = 0.01,
    ''' that is 25.15 + 25.46 ≈ 50.61.
    ''' </summary>
    Private Function Enthalpy(TC As Double, W As Double) As Double

        Enthalpy = 1.006 * TC + W * (2501 + 1.805 * TC)

    End Function
    ''' <summary>
    ''' Inverse of WfromRH for the same f, Ps and P: with the numbers above, W = 0.007293 gives A ≈
    ''' 0.4942 and RH ≈ 0.500. Values above 1 indicate supersaturation, and the callers in Calculs
    ''' clamp them.
    ''' </summary>
    Private Function RelativeHumidity(W As Double, f As Double, Ps As Double, P As Double) As Double    'RH comme fonction de HumRat
        Dim Pws As Double
        Dim A As Double

        Pws = 0.622107 * f * Ps / (P - f * Ps)
        A = W / Pws
        RelativeHumidity = A / (1 - (1 - A) * (f * Ps / P))

    End Function
    ''' <summary>
    ''' Bisection between -40 and 100 °C. At each midpoint, the saturated humidity ratio is turned
    ''' into the humidity ratio that dry bulb TC would have with that wet bulb, and the bracket
    ''' moves toward W. It stops after 1001 passes or once the relative error falls below 1e-5;
    ''' pressure follows FlagStd and Elevation as in Calculs, and the enhancement factor is floored
    ''' at 1.
    ''' </summary>
    Public Function Wetbulb(TC As Double, W As Double) As Double    'Calcul de la temp humide
        '
        'Accepte une valeur minimum de -40C de temp seche et 0.0000 de W
        '
        Dim P As Double
        Dim TMax As Double
        Dim TMin As Double
        Dim TMoy As Double
        Dim Wsat As Double
        Dim PsTMoy As Double
        Dim fTMoy As Double
        Dim Wtest As Double
        Dim i As Double


        If FlagStd = True Then
            P = 101325    'Pa
        Else
            P = 101325 * (1 - 0.000022557700000000003 * Elevation) ^ 5.2559
        End If

        TMin = -40
        TMax = 100

        For i = 0 To 1000
            TMoy = (TMax - TMin) / 2 + TMin
            PsTMoy = Ps(TMoy + 273.15)
            fTMoy = f(TC, P, TC + 273.15, PsTMoy)
            If (fTMoy < 1) Then fTMoy = 1
            Wsat = 0.622107 * fTMoy * PsTMoy / (P - fTMoy * PsTMoy)
            Wtest = ((2501 - 2.381 * TMoy) * Wsat - 1.006 * (TC - TMoy)) / (2501 + 1.805 * TC - 4.186 * TMoy)
            If (Wtest < W) Then
                TMin = TMoy
            Else
                TMax = TMoy
            End If
            If (Math.Abs(W - Wtest) / W < 0.00001) Then
                Exit For
            End If
        Next

        Wetbulb = TMoy

    End Function    'end of Wetbulb function
    ''' <summary>
    ''' Grains per pound: divides by 0.0001429, about 1/7000, so W = 0.01 gives about 69.98.
    ''' </summary>
    Public Function Grain(W As Double) As Double 'HumRat en grain
        Grain = W / 0.0001429
    End Function
    ''' <summary>
    ''' Starts from a fitted guess in E and RH, then repeatedly evaluates enthalpy at the current
    ''' temperature and RH and moves TC by one tenth of the enthalpy error in kJ/kg until the error
    ''' is within 0.01. A 2 kJ/kg error moves TC by 0.2 °C. Pressure is fixed at sea level, the loop
    ''' has no iteration cap, and RH must be a nonzero fraction because the guess divides by it.
    ''' </summary>
    Public Function T_from_E_RH(E As Double, RH As Double) As Double
        '
        'Calcul de la temp de bulbe sec en E et RH
        '
        Dim P As Double
        Dim TC As Double
        Dim TK As Double
        Dim Psf As Double
        Dim ff As Double
        Dim W As Double
        Dim ETest As Double
        Dim EDiff As Double

        P = 101325

        TC = 2.015379425 + 0.47907299999999997 * E - 7.30907476 * RH + 0.03172 * E / RH
        EDiff = 1

        Do Until (Math.Abs(EDiff) < 0.01)
            TK = TC + 273.15
            Psf = Ps(TK)
            ff = f(TC, P, TK, Psf)
            W = WfromRH(RH, ff, Psf, P)
            ETest = Enthalpy(TC, W)
            EDiff = E - ETest
            TC = TC + EDiff / 10
        Loop
        T_from_E_RH = TC

    End Function

    ''' <summary>
    ''' Only MakeModelNo reads the desiccant type; the thermal calculations are the same for both
    ''' values.
    ''' </summary>
    Public Enum DesiccantType
        MolecularSieve3A = 0
        HygroscopicPolymer = 1
    End Enum
#End Region
End Class
