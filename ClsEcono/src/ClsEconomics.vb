''' <summary>
''' Yearly energy and dollar savings of one heat-recovery selection: set the inputs, call Calculs, then
''' read the results. The weather comes from Locations.csv, built into this assembly.
'''
''' Units of the inputs:
'''   Location, Schedule          names from LocationNames and ScheduleNames
'''   ECCoolingValue/Unit         energy cost; the unit is an index in CostUnitNames
'''   ECHeatingValue/Unit           (0 $/kWh, 1 $/m³ natural gas, 2 $/therm, 3 $/GJ)
'''   EECoolingValue/Unit         cooling plant efficiency; index in CoolingEfficiencyUnitNames (0 COP, 1 EER, 2 kW/ton)
'''   EEHeatingValue/Unit         heating plant efficiency; index in HeatingEfficiencyUnitNames (0 %, 1 COP)
'''   cfmSS, cfmES, cfmSW, cfmEW  supply and exhaust airflows in summer and in winter, cfm
'''   DBES, DBEW                  return air dry bulb in summer and in winter, °C
'''   HumES, HumEW                return air relative humidity in summer and in winter, %
'''   SEffecS, LEffecS            sensible and latent effectiveness in summer, %
'''   SEffecW, LEffecW            sensible and latent effectiveness in winter, %
'''   DecimalPlace                digits of the results
''' Results: SEConsCoolWR, LEConsCoolWR, SEConsHeatWR, LEConsHeatWR in kWh a year; SECostCoolWR,
''' LECostCoolWR, SECostHeatWR, LECostHeatWR in $ a year; LVLICool in ton·h per cfm a year.
''' </summary>
Public Class ClsEconomics
    ''' <summary>
    ''' Standard air (1.2 kg/m³): sensible heat 1.23 W per L/s and K, latent heat 3010 W per L/s and
    ''' kg/kg of humidity ratio.
    ''' </summary>
    Const CSens As Double = 1.23
    Const CLat As Double = 3010
    Const LSperCFM As Double = 0.4719474
    Const WperTon As Double = 3516.853

    ''' <summary>
    ''' Operating schedules: name, first hour, last hour (0 to 24) and days a week. The bins hold the
    ''' hours of three 8-hour groups (0-8, 8-16, 16-24 h); a schedule takes of each group the share of
    ''' its 8 hours that it covers, times its days over 7.
    ''' </summary>
    Private Shared ReadOnly SchedName As String() = {"24 h / 7 days", "24 h / Mon-Fri", "Office 8-18 Mon-Fri", "Day 7-19 / 7 days", "Two shifts 6-22 Mon-Fri"}
    Private Shared ReadOnly SchedStart As Integer() = {0, 0, 8, 7, 6}
    Private Shared ReadOnly SchedEnd As Integer() = {24, 24, 18, 19, 22}
    Private Shared ReadOnly SchedDays As Integer() = {7, 5, 5, 7, 5}
    ''' <summary>
    ''' kWh in one unit of each CostUnitNames entry (natural gas at 37.3 MJ/m³).
    ''' </summary>
    Private Shared ReadOnly KWhPerUnit As Double() = {1, 10.36, 29.3071, 277.778}

    ''' <summary>
    ''' One line of Locations.csv: location, bin centre °C, hours of each 8-hour group, humidity ratio g/kg.
    ''' </summary>
    Private Class Bin
        Public Location As String
        Public T As Double
        Public Hours(2) As Double
        Public W As Double
    End Class
    Private Shared VarBins As List(Of Bin)

#Region "Declarations Privees"
    Private VarLocation As String = ""
    Private VarSchedule As String = ""
    Private VarECCoolingValue As Double
    Private VarECCoolingUnit As Integer
    Private VarECHeatingValue As Double
    Private VarECHeatingUnit As Integer
    Private VarEECoolingValue As Double
    Private VarEECoolingUnit As Integer
    Private VarEEHeatingValue As Double
    Private VarEEHeatingUnit As Integer
    Private VarcfmSS As Double
    Private VarcfmES As Double
    Private VarcfmSW As Double
    Private VarcfmEW As Double
    Private VarDBES As Double
    Private VarDBEW As Double
    Private VarHumES As Double
    Private VarHumEW As Double
    Private VarSEffecS As Double
    Private VarLEffecS As Double
    Private VarSEffecW As Double
    Private VarLEffecW As Double
    Private VarDecimalPlace As Integer = 0
    Private VarErr As Boolean = False
    Private VarErrMsg As String = ""

    'resultats
    Private VarSEConsCoolWR As Double
    Private VarLEConsCoolWR As Double
    Private VarSEConsHeatWR As Double
    Private VarLEConsHeatWR As Double
    Private VarSECostCoolWR As Double
    Private VarLECostCoolWR As Double
    Private VarSECostHeatWR As Double
    Private VarLECostHeatWR As Double
    Private VarLVLICool As Double
#End Region

    ''' <summary>
    ''' The locations of Locations.csv, in the file's order.
    ''' </summary>
    Public Shared ReadOnly Property LocationNames As String()
        Get
            LocationNames = Bins.Select(Function(b) b.Location).Distinct().ToArray()
        End Get
    End Property
    ''' <summary>
    ''' The operating schedules Calculs knows.
    ''' </summary>
    Public Shared ReadOnly Property ScheduleNames As String()
        Get
            ScheduleNames = CType(SchedName.Clone(), String())
        End Get
    End Property
    ''' <summary>
    ''' Units of ECCoolingUnit and ECHeatingUnit.
    ''' </summary>
    Public Shared ReadOnly Property CostUnitNames As String()
        Get
            CostUnitNames = {"$/kWh", "$/m³ (natural gas)", "$/therm", "$/GJ"}
        End Get
    End Property
    ''' <summary>
    ''' Units of EECoolingUnit.
    ''' </summary>
    Public Shared ReadOnly Property CoolingEfficiencyUnitNames As String()
        Get
            CoolingEfficiencyUnitNames = {"COP", "EER", "kW/ton"}
        End Get
    End Property
    ''' <summary>
    ''' Units of EEHeatingUnit.
    ''' </summary>
    Public Shared ReadOnly Property HeatingEfficiencyUnitNames As String()
        Get
            HeatingEfficiencyUnitNames = {"%", "COP"}
        End Get
    End Property

    ''' <summary>
    ''' Reads Locations.csv once: lines starting with # are comments, fields are separated by ";" and
    ''' numbers use "." whatever the culture.
    ''' </summary>
    Private Shared ReadOnly Property Bins As List(Of Bin)
        Get
            If VarBins Is Nothing Then
                Dim l As New List(Of Bin)
                Dim inv = System.Globalization.CultureInfo.InvariantCulture
                Using s = GetType(ClsEconomics).Assembly.GetManifestResourceStream("ClsEcono.Locations.csv"), r As New StreamReader(s, System.Text.Encoding.UTF8)
                    Do While r.Peek() >= 0
                        Dim line = r.ReadLine().Trim()
                        If line = "" OrElse line.StartsWith("#") Then Continue Do
                        Dim f = line.Split(";"c)
                        Dim b As New Bin
                        b.Location = f(0)
                        b.T = Double.Parse(f(1), inv)
                        For g = 0 To 2
                            b.Hours(g) = Double.Parse(f(2 + g), inv)
                        Next
                        b.W = Double.Parse(f(5), inv)
                        l.Add(b)
                    Loop
                End Using
                VarBins = l
            End If
            Bins = VarBins
        End Get
    End Property

    ''' <summary>
    ''' Location name, one of LocationNames.
    ''' </summary>
    Public Property Location As String
        Get
            Location = VarLocation
        End Get
        Set(value As String)
            VarLocation = value
        End Set
    End Property
    ''' <summary>
    ''' Operating schedule, one of ScheduleNames.
    ''' </summary>
    Public Property Schedule As String
        Get
            Schedule = VarSchedule
        End Get
        Set(value As String)
            VarSchedule = value
        End Set
    End Property
    ''' <summary>
    ''' Cooling energy cost, in the unit picked by ECCoolingUnit.
    ''' </summary>
    Public Property ECCoolingValue As Double
        Get
            ECCoolingValue = VarECCoolingValue
        End Get
        Set(value As Double)
            VarECCoolingValue = value
        End Set
    End Property
    ''' <summary>
    ''' Index in CostUnitNames: 0 $/kWh, 1 $/m³ natural gas, 2 $/therm, 3 $/GJ.
    ''' </summary>
    Public Property ECCoolingUnit As Integer
        Get
            ECCoolingUnit = VarECCoolingUnit
        End Get
        Set(value As Integer)
            VarECCoolingUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Heating energy cost, in the unit picked by ECHeatingUnit.
    ''' </summary>
    Public Property ECHeatingValue As Double
        Get
            ECHeatingValue = VarECHeatingValue
        End Get
        Set(value As Double)
            VarECHeatingValue = value
        End Set
    End Property
    ''' <summary>
    ''' Index in CostUnitNames.
    ''' </summary>
    Public Property ECHeatingUnit As Integer
        Get
            ECHeatingUnit = VarECHeatingUnit
        End Get
        Set(value As Integer)
            VarECHeatingUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Cooling plant efficiency, in the unit picked by EECoolingUnit.
    ''' </summary>
    Public Property EECoolingValue As Double
        Get
            EECoolingValue = VarEECoolingValue
        End Get
        Set(value As Double)
            VarEECoolingValue = value
        End Set
    End Property
    ''' <summary>
    ''' Index in CoolingEfficiencyUnitNames: 0 COP, 1 EER (Btu/Wh), 2 kW/ton.
    ''' </summary>
    Public Property EECoolingUnit As Integer
        Get
            EECoolingUnit = VarEECoolingUnit
        End Get
        Set(value As Integer)
            VarEECoolingUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Heating plant efficiency, in the unit picked by EEHeatingUnit.
    ''' </summary>
    Public Property EEHeatingValue As Double
        Get
            EEHeatingValue = VarEEHeatingValue
        End Get
        Set(value As Double)
            VarEEHeatingValue = value
        End Set
    End Property
    ''' <summary>
    ''' Index in HeatingEfficiencyUnitNames: 0 % (burner or resistance), 1 COP (heat pump).
    ''' </summary>
    Public Property EEHeatingUnit As Integer
        Get
            EEHeatingUnit = VarEEHeatingUnit
        End Get
        Set(value As Integer)
            VarEEHeatingUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Supply airflow in summer, cfm.
    ''' </summary>
    Public Property cfmSS As Double
        Get
            cfmSS = VarcfmSS
        End Get
        Set(value As Double)
            VarcfmSS = value
        End Set
    End Property
    ''' <summary>
    ''' Exhaust airflow in summer, cfm.
    ''' </summary>
    Public Property cfmES As Double
        Get
            cfmES = VarcfmES
        End Get
        Set(value As Double)
            VarcfmES = value
        End Set
    End Property
    ''' <summary>
    ''' Supply airflow in winter, cfm.
    ''' </summary>
    Public Property cfmSW As Double
        Get
            cfmSW = VarcfmSW
        End Get
        Set(value As Double)
            VarcfmSW = value
        End Set
    End Property
    ''' <summary>
    ''' Exhaust airflow in winter, cfm.
    ''' </summary>
    Public Property cfmEW As Double
        Get
            cfmEW = VarcfmEW
        End Get
        Set(value As Double)
            VarcfmEW = value
        End Set
    End Property
    ''' <summary>
    ''' Return (exhaust entering) air dry bulb in summer, °C.
    ''' </summary>
    Public Property DBES As Double
        Get
            DBES = VarDBES
        End Get
        Set(value As Double)
            VarDBES = value
        End Set
    End Property
    ''' <summary>
    ''' Return air dry bulb in winter, °C.
    ''' </summary>
    Public Property DBEW As Double
        Get
            DBEW = VarDBEW
        End Get
        Set(value As Double)
            VarDBEW = value
        End Set
    End Property
    ''' <summary>
    ''' Return air relative humidity in summer, %.
    ''' </summary>
    Public Property HumES As Double
        Get
            HumES = VarHumES
        End Get
        Set(value As Double)
            VarHumES = value
        End Set
    End Property
    ''' <summary>
    ''' Return air relative humidity in winter, %.
    ''' </summary>
    Public Property HumEW As Double
        Get
            HumEW = VarHumEW
        End Get
        Set(value As Double)
            VarHumEW = value
        End Set
    End Property
    ''' <summary>
    ''' Sensible effectiveness in summer, %.
    ''' </summary>
    Public Property SEffecS As Double
        Get
            SEffecS = VarSEffecS
        End Get
        Set(value As Double)
            VarSEffecS = value
        End Set
    End Property
    ''' <summary>
    ''' Latent effectiveness in summer, %.
    ''' </summary>
    Public Property LEffecS As Double
        Get
            LEffecS = VarLEffecS
        End Get
        Set(value As Double)
            VarLEffecS = value
        End Set
    End Property
    ''' <summary>
    ''' Sensible effectiveness in winter, %.
    ''' </summary>
    Public Property SEffecW As Double
        Get
            SEffecW = VarSEffecW
        End Get
        Set(value As Double)
            VarSEffecW = value
        End Set
    End Property
    ''' <summary>
    ''' Latent effectiveness in winter, %.
    ''' </summary>
    Public Property LEffecW As Double
        Get
            LEffecW = VarLEffecW
        End Get
        Set(value As Double)
            VarLEffecW = value
        End Set
    End Property
    ''' <summary>
    ''' Digits the results are rounded to (0 to 15).
    ''' </summary>
    Public Property DecimalPlace As Integer
        Get
            DecimalPlace = VarDecimalPlace
        End Get
        Set(value As Integer)
            VarDecimalPlace = value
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
    ''' <summary>
    ''' Sensible energy saved in cooling, kWh a year.
    ''' </summary>
    Public ReadOnly Property SEConsCoolWR As Double
        Get
            SEConsCoolWR = VarSEConsCoolWR
        End Get
    End Property
    ''' <summary>
    ''' Latent energy saved in cooling, kWh a year.
    ''' </summary>
    Public ReadOnly Property LEConsCoolWR As Double
        Get
            LEConsCoolWR = VarLEConsCoolWR
        End Get
    End Property
    ''' <summary>
    ''' Sensible energy saved in heating, kWh a year.
    ''' </summary>
    Public ReadOnly Property SEConsHeatWR As Double
        Get
            SEConsHeatWR = VarSEConsHeatWR
        End Get
    End Property
    ''' <summary>
    ''' Latent energy saved in heating (humidification), kWh a year.
    ''' </summary>
    Public ReadOnly Property LEConsHeatWR As Double
        Get
            LEConsHeatWR = VarLEConsHeatWR
        End Get
    End Property
    ''' <summary>
    ''' Cost of the sensible cooling saved, $ a year.
    ''' </summary>
    Public ReadOnly Property SECostCoolWR As Double
        Get
            SECostCoolWR = VarSECostCoolWR
        End Get
    End Property
    ''' <summary>
    ''' Cost of the latent cooling saved, $ a year.
    ''' </summary>
    Public ReadOnly Property LECostCoolWR As Double
        Get
            LECostCoolWR = VarLECostCoolWR
        End Get
    End Property
    ''' <summary>
    ''' Cost of the sensible heating saved, $ a year.
    ''' </summary>
    Public ReadOnly Property SECostHeatWR As Double
        Get
            SECostHeatWR = VarSECostHeatWR
        End Get
    End Property
    ''' <summary>
    ''' Cost of the latent heating saved, $ a year.
    ''' </summary>
    Public ReadOnly Property LECostHeatWR As Double
        Get
            LECostHeatWR = VarLECostHeatWR
        End Get
    End Property
    ''' <summary>
    ''' Latent ventilation load index: the latent cooling load of 1 cfm of outdoor air brought to the summer return humidity over the operating hours, with no recovery, ton·h per cfm a year.
    ''' </summary>
    Public ReadOnly Property LVLICool As Double
        Get
            LVLICool = VarLVLICool
        End Get
    End Property
    ''' <summary>
    ''' Sums over the location's bins, weighted by the hours the schedule runs in each, the energy the
    ''' recovery unit gives back: sensible cooling where the outdoor dry bulb is above the summer return,
    ''' sensible heating where it is below the winter return, latent cooling where the outdoor humidity
    ''' ratio is above the summer return's, latent heating (humidification) where it is below the winter
    ''' return's. Each is effectiveness × the smaller of supply and exhaust airflow × the difference.
    ''' The costs divide that energy by the plant efficiency and price it per kWh. Err is cleared at the
    ''' start; an unknown location or schedule leaves every result at 0, a zero efficiency leaves that
    ''' side's costs at 0.
    ''' </summary>
    Public Sub Calculs()
        Err = False
        ErrMsg = ""
        VarSEConsCoolWR = 0 : VarLEConsCoolWR = 0 : VarSEConsHeatWR = 0 : VarLEConsHeatWR = 0
        VarSECostCoolWR = 0 : VarLECostCoolWR = 0 : VarSECostHeatWR = 0 : VarLECostHeatWR = 0
        VarLVLICool = 0

        Dim LocBins = Bins.Where(Function(b) b.Location = Location).ToList()
        If LocBins.Count = 0 Then
            ErrMsg = "Unknown location."
            Err = True
            Exit Sub
        End If
        Dim s = Array.IndexOf(SchedName, Schedule)
        If s < 0 Then
            ErrMsg = "No operating schedule."
            Err = True
            Exit Sub
        End If
        Dim Share(2) As Double
        For g = 0 To 2
            Share(g) = Math.Max(0, Math.Min(SchedEnd(s), 8 * g + 8) - Math.Max(SchedStart(s), 8 * g)) / 8 * SchedDays(s) / 7
        Next

        Dim LsS = Math.Min(cfmSS, cfmES) * LSperCFM
        Dim LsW = Math.Min(cfmSW, cfmEW) * LSperCFM
        Dim WRS = HumRatio(DBES, HumES)
        Dim WRW = HumRatio(DBEW, HumEW)
        Dim SC, LC, SH, LH, LVLI As Double ' Wh
        For Each b In LocBins
            Dim h = Share(0) * b.Hours(0) + Share(1) * b.Hours(1) + Share(2) * b.Hours(2)
            If b.T > DBES Then SC += h * SEffecS / 100 * CSens * LsS * (b.T - DBES)
            If b.T < DBEW Then SH += h * SEffecW / 100 * CSens * LsW * (DBEW - b.T)
            If b.W > WRS Then
                LC += h * LEffecS / 100 * CLat * LsS * (b.W - WRS) / 1000
                LVLI += h * CLat * LSperCFM * (b.W - WRS) / 1000 / WperTon
            End If
            If b.W < WRW Then LH += h * LEffecW / 100 * CLat * LsW * (WRW - b.W) / 1000
        Next
        VarSEConsCoolWR = Math.Round(SC / 1000, DecimalPlace)
        VarLEConsCoolWR = Math.Round(LC / 1000, DecimalPlace)
        VarSEConsHeatWR = Math.Round(SH / 1000, DecimalPlace)
        VarLEConsHeatWR = Math.Round(LH / 1000, DecimalPlace)
        VarLVLICool = LVLI

        ' Plant efficiency as kWh of cooling or heating per kWh bought.
        Dim COPc = Choose(EECoolingUnit + 1, EECoolingValue, EECoolingValue / 3.412, IIf(EECoolingValue > 0, 3.517 / EECoolingValue, 0))
        Dim COPh = Choose(EEHeatingUnit + 1, EEHeatingValue / 100, EEHeatingValue)
        If COPc > 0 Then
            Dim PriceC = ECCoolingValue / KWhPerUnit(ECCoolingUnit)
            VarSECostCoolWR = Math.Round(SC / 1000 / COPc * PriceC, DecimalPlace)
            VarLECostCoolWR = Math.Round(LC / 1000 / COPc * PriceC, DecimalPlace)
        Else
            ErrMsg = "Cooling efficiency must be above zero."
            Err = True
        End If
        If COPh > 0 Then
            Dim PriceH = ECHeatingValue / KWhPerUnit(ECHeatingUnit)
            VarSECostHeatWR = Math.Round(SH / 1000 / COPh * PriceH, DecimalPlace)
            VarLECostHeatWR = Math.Round(LH / 1000 / COPh * PriceH, DecimalPlace)
        Else
            ErrMsg = "Heating efficiency must be above zero."
            Err = True
        End If
    End Sub

    ''' <summary>
    ''' Humidity ratio in g/kg of dry air at 101.325 kPa, from the dry bulb °C and relative humidity %
    ''' (Magnus formula over water, over ice below 0 °C), as in Locations.csv.
    ''' </summary>
    Private Function HumRatio(T As Double, RH As Double) As Double
        Dim pws = IIf(T >= 0, 0.61094 * Math.Exp(17.625 * T / (T + 243.04)), 0.61115 * Math.Exp(22.452 * T / (T + 272.55)))
        Dim pw = RH / 100 * pws
        HumRatio = 621.945 * pw / (101.325 - pw)
    End Function
End Class
