''' <summary>
''' Holds a project's saved inputs for four product kinds (plate, wheel, heat pipe, U-shape) as
''' plain record classes. ModDB holds the name lists and lookups that move those inputs between a
''' saved project and the controls under frm. A product number from 1 to 4 picks the set everywhere:
''' FieldsOf gives the ordered saved names, RecordOf gives the record class name, and FieldControl
''' turns a saved name into a control through SearchName or SearchNameUS. FieldValue and
''' SetFieldValue then read and write that control as a string. Each full constructor copies its
''' arguments into the public fields by position and does no checks.
''' </summary>
Public Class PrjWheel
    Public Version As String
    Public Project, Unit, Client, Quote As String
    Public Model As String
    Public ProductType As Integer

    ''' <summary>
    ''' Stored without a unit field in this class, although WheelFieldsArray lists a whDiameterUnit
    ''' entry that FieldControl can resolve to a control.
    ''' </summary>
    Public whDiameter As Double
    Public whTotal As Boolean
    Public whFieldInsta As Boolean
    Public whSensible As Boolean
    Public whPurge As Boolean
    Public whParallel As Boolean
    Public whPassive As Boolean
    Public whCheckboxRPM As Boolean
    ''' <summary>
    ''' Outside- and return-air static pressures, copied from the constructor's whOASP and whRASP
    ''' arguments.
    ''' </summary>
    Public whOASP As Double
    Public whRASP As Double
    Public whRPM As Double
    ''' <summary>
    ''' The S/W suffix pairs below hold summer and winter values and share one unit code, such as
    ''' cfmUnitS for cfmSS and cfmSW. In each pair the S value comes before the W value in this
    ''' constructor's arguments.
    ''' </summary>
    Public cfmSS As Double
    Public cfmSW As Double
    Public cfmUnitS As Integer
    Public DBSS As Double
    Public DBSW As Double
    Public DBUnitS As Integer
    Public HumsSS As Double
    Public HumSW As Double
    Public cfmES As Double
    Public cfmEW As Double
    Public cfmUnitE As Integer
    Public DBES As Double
    Public DBEW As Double
    Public DBUnitE As Integer
    Public HumsES As Double
    Public HumEW As Double
    ''' <summary>
    ''' One humidity unit code serves both the supply and the exhaust humidity pairs.
    ''' </summary>
    Public HumUnit As Integer
    Public Elevation As Double
    Public ElevationUnit As Integer
    Public EATR As Boolean
    Public T1SP As Double
    Public T3SP As Double
    Public T1SPUnits As Integer
    Public T3SPUnits As Integer
    Public StdFlow As Boolean
    Public whPurgeAngle As Integer
    Public whDesiccant As Integer

    ''' <summary>
    ''' Leaves every field at its default: Nothing for strings, 0 for numbers and False for flags.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Arguments are matched by position, so a caller must follow this order exactly. Version is
    ''' last here, although it is assigned first.
    ''' </summary>
    Public Sub New(Project As String, Unit As String, Client As String, Quote As String, Model As String, ProductType As Integer, whDiameter As Double, whTotal As Boolean, whFieldInsta As Boolean, whSensible As Boolean, whPurge As Boolean, whParallel As Boolean,
                   whOASP As Double, whRASP As Double, cfmSS As Double, cfmSW As Double, cfmUnitS As Integer, DBSS As Double, DBSW As Double, DBUnitS As Integer, HumsSS As Double, HumSW As Double,
                   cfmES As Double, cfmEW As Double, cfmUnitE As Integer, DBES As Double, DBEW As Double, DBUnitE As Integer, HumsES As Double, HumEW As Double, HumUnit As Integer, Elevation As Double, ElevationUnit As Integer, EATR As Boolean, T1SP As Double, T3SP As Double, T1SPUnits As Integer, T3SPUnits As Integer, StdFlow As Boolean, PurgeAngle As Integer, Descicant As Integer, Passive As Boolean, ChkRPM As Boolean, whRPM As Double, Version As String)
        Me.Version = Version
        Me.Project = Project
        Me.Unit = Unit
        Me.Client = Client
        Me.Quote = Quote
        Me.Model = Model
        Me.ProductType = ProductType
        Me.whDiameter = whDiameter
        Me.whTotal = whTotal
        Me.whFieldInsta = whFieldInsta
        Me.whSensible = whSensible
        Me.whPurge = whPurge
        Me.whParallel = whParallel
        Me.whOASP = whOASP
        Me.whRASP = whRASP
        Me.cfmSS = cfmSS
        Me.cfmSW = cfmSW
        Me.cfmUnitS = cfmUnitS
        Me.DBSS = DBSS
        Me.DBSW = DBSW
        Me.DBUnitS = DBUnitS
        Me.HumsSS = HumsSS
        Me.HumSW = HumSW
        Me.cfmES = cfmES
        Me.cfmEW = cfmEW
        Me.cfmUnitE = cfmUnitE
        Me.DBES = DBES
        Me.DBEW = DBEW
        Me.DBUnitE = DBUnitE
        Me.HumsES = HumsES
        Me.HumEW = HumEW
        Me.HumUnit = HumUnit
        Me.Elevation = Elevation
        Me.ElevationUnit = ElevationUnit
        Me.EATR = EATR
        Me.T1SP = T1SP
        Me.T3SP = T3SP
        Me.T1SPUnits = T1SPUnits
        Me.T3SPUnits = T3SPUnits
        Me.StdFlow = StdFlow
        ' Several argument names differ from their fields: PurgeAngle, Descicant, Passive and
        ' ChkRPM fill whPurgeAngle, whDesiccant, whPassive and whCheckboxRPM.
        Me.whPurgeAngle = PurgeAngle
        Me.whDesiccant = Descicant
        Me.whPassive = Passive
        Me.whCheckboxRPM = ChkRPM
        Me.whRPM = whRPM
    End Sub
End Class
''' <summary>
''' Record for the plate product (product 1 in FieldsOf and RecordOf), using the same general
''' airflow, dry-bulb, humidity and elevation fields as PrjWheel.
''' </summary>
Public Class PrjPlate
    Public Version As String
    Public Project, Unit, Client, Quote As String
    Public Model As String
    Public ProductType As Integer
    Public plType As Integer
    Public plHeight As Double
    Public plHeightUnit As Integer
    Public plS1 As Double
    Public plS2 As Double
    ''' <summary>
    ''' An Integer, unlike plHeight, plS1 and plS2, so a spacing value assigned to it must be whole.
    ''' </summary>
    Public plSpacing As Integer
    Public plS1Unit As Integer
    Public plS2Unit As Integer
    Public plSpacingUnit As Integer
    Public plCoating As Boolean
    Public plHorizontal As Boolean
    Public plBypassSupply As Boolean
    Public plBypassExhaust As Boolean
    Public plSide As Boolean
    Public plMiddle As Boolean
    Public plRecirc As Boolean
    ''' <summary>
    ''' Boolean here, but the full constructor receives it as a Double and converts it.
    ''' </summary>
    Public plSpecified As Boolean
    Public cfmSS As Double
    Public cfmSW As Double
    Public cfmUnitS As Integer
    Public DBSS As Double
    Public DBSW As Double
    Public DBUnitS As Integer
    Public HumsSS As Double
    Public HumSW As Double
    Public cfmES As Double
    Public cfmEW As Double
    Public cfmUnitE As Integer
    Public DBES As Double
    Public DBEW As Double
    Public DBUnitE As Integer
    Public HumsES As Double
    Public HumEW As Double
    Public HumUnit As Integer
    Public Elevation As Double
    Public ElevationUnit As Integer
    Public EATR As Boolean
    Public T1SP As Double
    Public T3SP As Double
    Public T1SPUnits As Integer
    Public T3SPUnits As Integer
    Public StdFlow As Boolean
    ''' <summary>
    ''' The bypass amount, paired with plByPassUnit; plBypassSpecified is a separate flag set by the
    ''' constructor.
    ''' </summary>
    Public plBypass As Double
    Public plBypassSpecified As Boolean
    Public plBypassE As Boolean
    Public plMiddleChk As Boolean
    Public plSideChk As Boolean
    Public plByPassUnit As Integer
    ''' <summary>
    ''' Leaves every field at its default, which is Nothing, 0 or False.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The S1, S2 and spacing values come after their unit codes in PlateFieldsArray but before
    ''' them here, so positional calls must follow this list and not that array.
    ''' </summary>
    Public Sub New(Project As String, Unit As String, Client As String, Quote As String, Model As String, ProductType As Integer, plType As Integer, plHeight As Double, plHeightUnit As Integer, plS1 As Double, plS1Unit As Integer, plS2 As Double, plS2Unit As Integer, plSpacing As Integer, plSpacingUnit As Integer,
                   plCoating As Boolean, plHorizontal As Boolean, plBypassSupply As Boolean, plBypassExhaust As Boolean, plSide As Boolean, plMiddle As Boolean, plRecirc As Boolean, plSpecified As Double, cfmSS As Double, cfmSW As Double, cfmUnitS As Integer, DBSS As Double, DBSW As Double, DBUnitS As Integer, HumsSS As Double, HumSW As Double,
                   cfmES As Double, cfmEW As Double, cfmUnitE As Integer, DBES As Double, DBEW As Double, DBUnitE As Integer, HumsES As Double, HumEW As Double, HumUnit As Integer, Elevation As Double, ElevationUnit As Integer, EATR As Boolean, T1SP As Double, T3SP As Double, T1SPUnits As Integer, T3SPUnits As Integer, StdFlow As Boolean, plMiddleChk As Boolean, plSideChk As Boolean, plByPassSpecified As Boolean, plBypass As Double, plByPassUnit As Integer, Version As String)
        Me.Version = Version
        Me.Project = Project
        Me.Unit = Unit
        Me.Client = Client
        Me.Quote = Quote
        Me.Model = Model
        Me.ProductType = ProductType
        Me.plType = plType
        Me.plHeight = plHeight
        Me.plHeightUnit = plHeightUnit
        Me.plS1 = plS1
        Me.plS1Unit = plS1Unit
        Me.plS2 = plS2
        Me.plS2Unit = plS2Unit
        Me.plSpacing = plSpacing
        Me.plSpacingUnit = plSpacingUnit
        Me.plCoating = plCoating
        Me.plHorizontal = plHorizontal
        Me.plBypassSupply = plBypassSupply
        Me.plBypassExhaust = plBypassExhaust
        Me.plSide = plSide
        Me.plMiddle = plMiddle
        Me.plRecirc = plRecirc
        ' CBool turns any nonzero Double into True and 0 into False, so 2.5 gives True and 0.0
        ' gives False.
        Me.plSpecified = CBool(plSpecified)
        Me.cfmSS = cfmSS
        Me.cfmSW = cfmSW
        Me.cfmUnitS = cfmUnitS
        Me.DBSS = DBSS
        Me.DBSW = DBSW
        Me.DBUnitS = DBUnitS
        Me.HumsSS = HumsSS
        Me.HumSW = HumSW
        ' Assigned before the exhaust fields, unlike the parameter order; the order of these
        ' copies does not change any result.
        Me.HumUnit = HumUnit
        Me.cfmES = cfmES
        Me.cfmEW = cfmEW
        Me.cfmUnitE = cfmUnitE
        Me.DBES = DBES
        Me.DBEW = DBEW
        Me.DBUnitE = DBUnitE
        Me.HumsES = HumsES
        Me.HumEW = HumEW
        Me.Elevation = Elevation
        Me.ElevationUnit = ElevationUnit
        Me.EATR = EATR
        Me.T1SP = T1SP
        Me.T3SP = T3SP
        Me.T1SPUnits = T1SPUnits
        Me.T3SPUnits = T3SPUnits
        Me.StdFlow = StdFlow
        Me.plMiddleChk = plMiddleChk
        Me.plSideChk = plSideChk
        Me.plBypassSpecified = plByPassSpecified
        Me.plBypass = plBypass
        Me.plByPassUnit = plByPassUnit
    End Sub
End Class
''' <summary>
''' Record for the heat-pipe product (product 3 in FieldsOf and RecordOf), with the same general
''' air-condition fields as the other records.
''' </summary>
Public Class PrjHeatPipe
    Public Version As String
    Public Project, Unit, Client, Quote As String
    Public Model As String
    Public ProductType As Integer
    Public hpTubeface As Double
    Public hpFinLen As Double
    ''' <summary>
    ''' A Double field, but the full constructor takes hpRows and hpTubeface as Integer, so values
    ''' built that way are always whole.
    ''' </summary>
    Public hpRows As Double
    Public hpFinsIn As Double
    Public hpFinLenUnit As Integer
    ''' <summary>
    ''' Neither this field nor hpExhaustLenUnit has its own constructor argument; both copy
    ''' hpFinLenUnit.
    ''' </summary>
    Public hpSupplyLenUnit As Integer
    Public hpExhaustLenUnit As Integer
    Public hpCoatingSS As Boolean
    Public hpCoatingES As Boolean
    Public hpStainlessFrame As Boolean
    Public hpParallel As Boolean
    Public hpSym As Boolean
    Public hpSupplyLen As Double
    Public hpExhaustLen As Double
    Public hpTilt As Boolean
    Public hpTiltDeg As Integer
    Public hpDefrostSetPoint As Double
    Public cfmSS As Double
    Public cfmSW As Double
    Public cfmUnitS As Integer
    Public DBSS As Double
    Public DBSW As Double
    Public DBUnitS As Integer
    Public HumsSS As Double
    Public HumSW As Double
    Public cfmES As Double
    Public cfmEW As Double
    Public cfmUnitE As Integer
    Public DBES As Double
    Public DBEW As Double
    Public DBUnitE As Integer
    Public HumsES As Double
    Public HumEW As Double
    Public HumUnit As Integer
    Public Elevation As Double
    Public ElevationUnit As Integer
    Public EATR As Boolean
    Public T1SP As Double
    Public T3SP As Double
    Public T1SPUnits As Integer
    Public T3SPUnits As Integer
    Public StdFlow As Boolean

    ''' <summary>
    ''' Leaves every field at its default, which is Nothing, 0 or False.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Unlike PrjWheel and PrjPlate, cfmSW comes before cfmSS in this parameter list, so a
    ''' positional call copied from another record swaps the supply summer and winter airflows.
    ''' </summary>
    Public Sub New(Project As String, Unit As String, Client As String, Quote As String, Model As String, ProductType As Integer, hpTubeface As Integer, hpFinLen As Double, hpFinLenUnit As Integer, hpRows As Integer, hpFinsIn As Double,
                   hpCoatingSS As Boolean, hpCoatingES As Boolean, hpStainlessFrame As Boolean, hpParallel As Boolean, hpSym As Boolean, hpSupplyLen As Double, hpExhaustLen As Double, hpTilt As Boolean, hpTiltDeg As Integer,
                   hpDefrostSetPoint As Double, cfmSW As Double, cfmSS As Double, cfmUnitS As Integer, DBSS As Double, DBSW As Double, DBUnitS As Integer, HumsSS As Double, HumSW As Double, cfmES As Double, cfmEW As Double, cfmUnitE As Integer,
                   DBES As Double, DBEW As Double, DBUnitE As Integer, HumsES As Double, HumEW As Double, HumUnit As Integer, Elevation As Double, ElevationUnit As Integer, EATR As Boolean, T1SP As Double, T3SP As Double, T1SPUnits As Integer, T3SPUnits As Integer, StdFlow As Boolean, Version As String)
        Me.Version = Version
        Me.Project = Project
        Me.Unit = Unit
        Me.Client = Client
        Me.Quote = Quote
        Me.Model = Model
        Me.ProductType = ProductType
        ' The Integer argument widens to Double without loss, so 12 is stored as 12.0.
        Me.hpTubeface = hpTubeface
        Me.hpFinLen = hpFinLen
        Me.hpFinLenUnit = hpFinLenUnit
        Me.hpRows = hpRows
        Me.hpFinsIn = hpFinsIn
        Me.hpCoatingSS = hpCoatingSS
        Me.hpCoatingES = hpCoatingES
        Me.hpStainlessFrame = hpStainlessFrame
        Me.hpParallel = hpParallel
        Me.hpSym = hpSym
        Me.hpSupplyLen = hpSupplyLen
        ' The supply and exhaust length units always match the fin-length unit after this
        ' constructor runs, whatever the two lengths represent.
        Me.hpSupplyLenUnit = hpFinLenUnit
        Me.hpExhaustLen = hpExhaustLen
        Me.hpExhaustLenUnit = hpFinLenUnit
        Me.hpTilt = hpTilt
        Me.hpTiltDeg = hpTiltDeg
        Me.hpDefrostSetPoint = hpDefrostSetPoint
        Me.cfmSS = cfmSS
        Me.cfmSW = cfmSW
        Me.cfmUnitS = cfmUnitS
        Me.DBSS = DBSS
        Me.DBSW = DBSW
        Me.DBUnitS = DBUnitS
        Me.HumsSS = HumsSS
        Me.HumSW = HumSW
        Me.HumUnit = HumUnit
        Me.cfmES = cfmES
        Me.cfmEW = cfmEW
        Me.cfmUnitE = cfmUnitE
        Me.DBES = DBES
        Me.DBEW = DBEW
        Me.DBUnitE = DBUnitE
        Me.HumsES = HumsES
        Me.HumEW = HumEW
        Me.Elevation = Elevation
        Me.ElevationUnit = ElevationUnit
        Me.EATR = EATR
        Me.T1SP = T1SP
        Me.T3SP = T3SP
        Me.T1SPUnits = T1SPUnits
        Me.T3SPUnits = T3SPUnits
        Me.StdFlow = StdFlow
    End Sub
End Class
''' <summary>
''' Record for the U-shape product (product 4 in FieldsOf and RecordOf). It keeps one value per
''' condition (cfmS, DBS, HumS and the E counterparts) instead of summer/winter pairs, and has no
''' static-pressure or EATR fields.
''' </summary>
Public Class PrjUShape
    Public Version As String
    Public Project, Unit, Client, Quote As String
    Public Model As String
    Public ProductType As Integer
    Public usTubeface As Double
    Public usFinLen As Double
    Public usRows As Double
    Public usFinsIn As Double
    Public usFinLenUnit As Integer
    ''' <summary>
    ''' An Integer, while the constructor receives a Double and rounds it.
    ''' </summary>
    Public usDistanceCoils As Integer
    Public usDistanceCoilsUnit As Integer
    Public usCoating As Boolean
    Public usStainlessFrame As Boolean
    Public cfmS As Double
    Public cfmUnitS As Integer
    Public DBS As Double
    Public DBUnitS As Integer
    Public HumS As Double
    Public cfmE As Double
    Public cfmUnitE As Integer
    Public DBE As Double
    Public DBUnitE As Integer
    Public HumE As Double
    Public HumUnit As Integer
    Public Elevation As Double
    Public ElevationUnit As Integer
    Public StdFlow As Boolean
    ''' <summary>
    ''' Leaves every field at its default, which is Nothing, 0 or False.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' usDistanceCoils arrives as a Double and usTubeface and usRows as Integer; only the coil
    ''' distance loses information when stored.
    ''' </summary>
    Public Sub New(Project As String, Unit As String, Client As String, Quote As String, Model As String, ProductType As Integer, usTubeface As Integer, usFinLen As Double, usFinLenUnit As Integer, usRows As Integer,
                   usFinsIn As Double, usCoating As Boolean, usStainlessFrame As Boolean, usDistanceCoils As Double, usDistanceCoilsUnit As Integer, cfmS As Double, cfmUnitS As Integer, DBS As Double, DBUnitS As Integer,
                   HumS As Double, cfmE As Double, cfmUnitE As Integer, DBE As Double, DBUnitE As Integer, HumE As Double, HumUnit As Integer, Elevation As Double, ElevationUnit As Integer, StdFlow As Boolean, Version As String)
        Me.Version = Version
        Me.Project = Project
        Me.Unit = Unit
        Me.Client = Client
        Me.Quote = Quote
        Me.Model = Model
        Me.ProductType = ProductType
        Me.usTubeface = usTubeface
        Me.usFinLen = usFinLen
        Me.usFinLenUnit = usFinLenUnit
        Me.usRows = usRows
        Me.usFinsIn = usFinsIn
        Me.usCoating = usCoating
        Me.usStainlessFrame = usStainlessFrame
        ' CInt rounds halves to the nearest even number, so 2.5 becomes 2, 3.5 becomes 4 and 2.4
        ' becomes 2. A value outside the Integer range throws OverflowException.
        Me.usDistanceCoils = CInt(usDistanceCoils)
        Me.usDistanceCoilsUnit = usDistanceCoilsUnit
        Me.cfmS = cfmS
        Me.cfmUnitS = cfmUnitS
        Me.DBS = DBS
        Me.DBUnitS = DBUnitS
        Me.HumS = HumS
        Me.HumUnit = HumUnit
        Me.cfmE = cfmE
        Me.cfmUnitE = cfmUnitE
        Me.DBE = DBE
        Me.DBUnitE = DBUnitE
        Me.HumE = HumE
        Me.Elevation = Elevation
        Me.ElevationUnit = ElevationUnit
        Me.StdFlow = StdFlow
    End Sub
End Class
''' <summary>
''' The four field arrays give the ordered saved names per product. Several entries, such as
''' cboLocation and the EC/EE energy names, have no field in the record classes and reach storage
''' only through their controls. An array entry is looked up in the map by exact name, so
''' "PLMiddleChk" is found only because the map's OldName is spelled the same way.
''' </summary>
Module ModDB
    'Compare Plate Fields
    Public PlateFieldsArray As String() = {"Version", "Project", "Unit", "Client", "Quote", "Model", "ProductType", "plType", "plHeightUnit", "plHeight", "plS1Unit", "plS1", "plS2Unit", "plS2", "plSpacingUnit", "plSpacing", "plCoating", "plHorizontal", "plBypassSupply", "plBypassExhaust", "PLMiddleChk", "PLSideChk", "plRecirc", "plBypass", "plSpecified", "plBypassWidth", "PLBypassUnit", "plLabSeal", "cfmUnitS", "cfmSS", "cfmSW", "DBUnitS", "DBSS", "DBSW", "HumsSS", "HumSW", "cfmUnitE", "cfmES", "cfmEW", "DBUnitE", "DBES", "DBEW", "HumsES", "HumEW", "HumUnit", "ElevationUnit", "Elevation", "T1SPUnits", "T3SPUnits", "EATR", "T1SP", "T3SP", "StdFlow", "cboLocation", "cboOperatingHour", "ECCoolingValue", "ECCoolingUnit", "ECHeatingValue", "ECHeatingUnit", "EECoolingValue", "EECoolingUnit", "EEHeatingValue", "EEHeatingUnit", "EEBlowerValue", "EEBlowerUnit", "EEMotorValue", "EEMotorUnit"}
    'Compare Heatpipe Fields
    Public HeatpipeFieldsArray As String() = {"Version", "Project", "Unit", "Client", "Quote", "Model", "ProductType", "hpFinLenUnit", "hpFinLen", "hpRows", "hpFinsIn", "hpCoatingSS", "hpCoatingES", "hpStainlessFrame", "hpParallel", "hpSym", "hpDefrostSetPoint", "hpExhaustLenUnit", "hpSupplyLenUnit", "hpSupplyLen", "hpExhaustLen", "hpTilt", "hpTiltDeg", "cfmUnitS", "cfmSS", "cfmSW", "DBUnitS", "DBSS", "DBSW", "cfmUnitE", "HumsSS", "HumSW", "cfmES", "cfmEW", "DBUnitE", "DBES", "DBEW", "HumUnit", "HumsES", "HumEW", "ElevationUnit", "Elevation", "hpTubeface", "T1SPUnits", "T3SPUnits", "EATR", "T1SP", "T3SP", "StdFlow", "HPDP", "HPVert", "cboLocation", "cboOperatingHour", "ECCoolingValue", "ECCoolingUnit", "ECHeatingValue", "ECHeatingUnit", "EECoolingValue", "EECoolingUnit", "EEHeatingValue", "EEHeatingUnit", "EEBlowerValue", "EEBlowerUnit", "EEMotorValue", "EEMotorUnit"}
    'Compare UShape Fields
    Public UShapeFieldsArray As String() = {"Version", "Project", "Unit", "Client", "Quote", "Model", "ProductType", "usTubeface", "usFinLenUnit", "usFinLen", "usRows", "usFinsIn", "usCoating", "usStainlessFrame", "usDistanceCoilsUnit", "usDistanceCoils", "cfmUnitS", "cfmS", "DBUnitS", "DBS", "HumUnit", "HumS", "cfmUnitE", "cfmE", "DBUnitE", "DBE", "HumE", "ElevationUnit", "Elevation", "StdFlow", "cboLocation", "cboOperatingHour", "ECCoolingValue", "ECCoolingUnit", "ECHeatingValue", "ECHeatingUnit", "EECoolingValue", "EECoolingUnit", "EEHeatingValue", "EEHeatingUnit", "EEBlowerValue", "EEBlowerUnit", "EEMotorValue", "EEMotorUnit"}
    'Compare Wheels Fields
    Public WheelFieldsArray As String() = {"Version", "Project", "Unit", "Client", "Quote", "Model", "ProductType", "whDesiccant", "whDiameterUnit", "whDiameter", "whTotal", "whSensible", "whPurge", "whPassive", "whParallel", "whOASP", "whRASP", "T1SPUnits", "T3SPUnits", "T1SP", "T3SP",
                                           "WhPurgeAngle", "cfmUnitS", "cfmSS", "cfmSW", "DBUnitS", "DBSS", "DBSW", "cfmUnitE", "HumsSS", "HumSW", "cfmES", "cfmEW", "DBUnitE", "DBES", "DBEW", "HumUnit", "HumsES", "HumEW", "ElevationUnit", "Elevation", "genT1StaticPressUnits", "EATR", "StdFlow", "Def_RPM",
                                           "Def_T4", "cboDefT4Units", "Def_ChkRPM", "Def_ChkT4", "cboLocation", "cboOperatingHour", "ECCoolingValue", "ECCoolingUnit", "ECHeatingValue", "ECHeatingUnit", "EECoolingValue", "EECoolingUnit",
                                           "EEHeatingValue", "EEHeatingUnit", "EEBlowerValue", "EEBlowerUnit", "EEMotorValue", "EEMotorUnit", "whCorrugation", "whFieldInsta", "whRPM", "whCheckboxRPM"}

    ''' <summary>
    ''' Map used by FieldControl for products 1 to 3. It is searched from the top and the first
    ''' match wins, so repeated OldNames have no effect past their first entry. For example, "hpSym"
    ''' always resolves to "HPSym", never "HPSymSpecified", and "plRecirc" resolves to
    ''' "PLRecirculation". FieldsOf can also return "Model", while the map's entry is keyed
    ''' "ModelNo", so "Model" falls through and is used unchanged as the control name.
    ''' </summary>
    Public SearchName As Search() = {
New Search("Version", "Version"),
New Search("Project", "txtProject"),
New Search("Unit", "txtUnit"),
New Search("Client", "txtClient"),
New Search("Quote", "txtQuote"),
New Search("ModelNo", "Model"),
New Search("ProductType", "ProductTypeHX1"),
New Search("whDesiccant", "whDesiccant"),
New Search("whDiameter", "whDiameter"),
New Search("whDiameterUnit", "whDiameterUnit"),
New Search("whTotal", "whTotal"),
New Search("whPassive", "whPassive"),
New Search("whSensible", "whSensibleOnly"),
New Search("whPurge", "whPurge"),
New Search("whParallel", "whParallelFlow"),
New Search("T1SPUnits", "genT1StaticPressUnits"),
New Search("T3SPUnits", "genT3StaticPressUnits"),
New Search("whOASP", "whOAStaticPress"),
New Search("whRASP", "whRAStaticPress"),
New Search("WhPurgeAngle", "whPurgeAngle"),
New Search("Def_RPM", "Def_RPM"),
New Search("Def_T4", "Def_T4"),
New Search("cboDefT4Units", "cboDefT4Units"),
New Search("Def_ChkRPM", "Chk_RPM"),
New Search("Def_ChkT4", "Chk_T4"),
New Search("cfmUnitS", "genOAAirflowUnit"),
New Search("cfmSS", "genOAAirFlowS"),
New Search("cfmSW", "genOAAirFlowW"),
New Search("DBUnitS", "genOADryBulbUnit"),
New Search("DBSS", "genOADryBulbS"),
New Search("DBSW", "genOADryBulbW"),
New Search("cfmUnitE", "genRAAirflowUnit"),
New Search("HumsSS", "genOAHumidityS"),
New Search("HumSW", "genOAHumidityW"),
New Search("cfmES", "genRAAirFlowS"),
New Search("cfmEW", "genRAAirFlowW"),
New Search("DBUnitE", "genRADryBulbUnit"),
New Search("DBES", "genRADryBulbS"),
New Search("DBEW", "genRADryBulbW"),
New Search("HumUnit", "genRAHumidityUnit"),
New Search("HumsES", "genRAHumidityS"),
New Search("HumEW", "genRAHumidityW"),
New Search("cfmUnitS", "genOAAirflowUnit"),
New Search("cfmUnitE", "genRAAirflowUnit"),
New Search("DBUnitS", "genOADryBulbUnit"),
New Search("DBUnitE", "genRADryBulbUnit"),
New Search("HumUnit", "genRAHumidityUnit"),
New Search("ElevationUnit", "genElevationUnit"),
New Search("Elevation", "genElevation"),
New Search("T1SPUnits", "genT1StaticPressUnits"),
New Search("T3SPUnits", "genT3StaticPressUnits"),
New Search("EATR", "genEATR_OACF"),
New Search("T1SP", "genT1StaticPress"),
New Search("T3SP", "genT3StaticPress"),
New Search("StdFlow", "genStandardFlow"),
New Search("plType", "cboPlateType"),
New Search("plHeightUnit", "PLHeightUnit"),
New Search("plHeight", "PLHeight"),
New Search("plS1Unit", "PLSSideUnit"),
New Search("plS1", "PLSSide"),
New Search("plS2Unit", "PLESideUnit"),
New Search("plS2", "PLESide"),
New Search("plLabSeal", "PLLabSeal"),
New Search("plSpacingUnit", "PLSpacingUnit"),
New Search("plSpacing", "PLSpacing"),
New Search("plCoating", "PLCoating"),
New Search("plHorizontal", "PLHorizontal"),
New Search("plBypassSupply", "PLBypassS"),
New Search("plBypassExhaust", "PLBypassE"),
New Search("plRecirc", "PLRecirculation"),
New Search("PLMiddleChk", "PLMiddleChk"),
New Search("PLSideChk", "PLSideChk"),
New Search("plBypassWidth", "PLBypassWidth"),
New Search("plSpecified", "PLSpecified"),
New Search("plRecirc", "PLRecirc"),
New Search("PLBypassUnit", "PLBypassWidthUnit"),
New Search("hpTubeface", "HPTubeFace"),
New Search("hpFinLenUnit", "HPFinslengthUnit"),
New Search("hpFinLen", "HPFinslength"),
New Search("hpRows", "HPRows"),
New Search("hpFinsIn", "HPFinsIn"),
New Search("hpCoatingSS", "HPCoatingSS"),
New Search("hpCoatingES", "HPCoatingES"),
New Search("hpStainlessFrame", "HPStainlessFrame"),
New Search("hpParallel", "HPParallel"),
New Search("hpSym", "HPSym"),
New Search("hpSym", "HPSymSpecified"),
New Search("hpDefrostSetPoint", "HPDefrostSetpoint"),
New Search("hpExhaustLenUnit", "HPSymElengthUnit"),
New Search("hpSupplyLenUnit", "HPSymSlengthUnit"),
New Search("hpSupplyLen", "HPSymSlength"),
New Search("hpExhaustLen", "HPSymElength"),
New Search("hpTilt", "HPTilt"),
New Search("hpTiltDeg", "HPTiltAngle"),
New Search("HPDP", "HPDP"),
New Search("HPVert", "HPVert"),
New Search("cboLocation", "cboLocation"),
New Search("cboOperatingHour", "cboOperatingHour"),
New Search("ECCoolingValue", "ECCoolingValue"),
New Search("ECCoolingUnit", "ECCoolingUnit"),
New Search("ECHeatingValue", "ECHeatingValue"),
New Search("ECHeatingUnit", "ECHeatingUnit"),
New Search("EECoolingValue", "EECoolingValue"),
New Search("EECoolingUnit", "EECoolingUnit"),
New Search("EEHeatingValue", "EEHeatingValue"),
New Search("EEHeatingUnit", "EEHeatingUnit"),
New Search("EEBlowerValue", "EEBlowerValue"),
New Search("EEBlowerUnit", "EEBlowerUnit"),
New Search("EEMotorValue", "EEMotorValue"),
New Search("EEMotorUnit", "EEMotorUnit"),
New Search("whCorrugation", "whCorrugation"),
New Search("whFieldInsta", "whFieldInsta"),
New Search("whPassive", "whPassive"),
New Search("whRPM", "whRPM"),
New Search("whCheckboxRPM", "whCheckboxRPM")
}
    ''' <summary>
    ''' Map used only when the product is 4. It points the U-shape condition names to US-prefixed
    ''' controls and leaves the shared energy names unchanged. Names missing here, such as whRPM,
    ''' are treated as control names as they stand.
    ''' </summary>
    Public SearchNameUS As Search() = {
New Search("Version", "Version"),
New Search("Project", "txtProject"),
New Search("Unit", "txtUnit"),
New Search("Client", "txtClient"),
New Search("Quote", "txtQuote"),
New Search("ModelNo", "Model"),
New Search("ProductType", "ProductTypeHX1"),
New Search("usTubeface", "USTubeFace"),
New Search("usFinLenUnit", "USFinslengthUnit"),
New Search("usFinLen", "USFinslength"),
New Search("usRows", "USRows"),
New Search("usFinsIn", "USFinsIn"),
New Search("usCoating", "USCoating"),
New Search("usStainlessFrame", "USStainlessFrame"),
New Search("usDistanceCoilsUnit", "USSpaceBetweenUnit"),
New Search("usDistanceCoils", "USSpaceBetween"),
New Search("cfmUnitS", "USOAAirflowUnit"),
New Search("cfmS", "USOAAirFlow"),
New Search("DBUnitS", "USOADryBulbUnit"),
New Search("DBS", "USOADryBulb"),
New Search("HumUnit", "USRAHumidityUnit"),
New Search("HumS", "USOAHumidity"),
New Search("cfmUnitE", "USRAAirflowUnit"),
New Search("cfmE", "USRAAirFlow"),
New Search("DBUnitE", "USRADryBulbUnit"),
New Search("DBE", "USRADryBulb"),
New Search("HumE", "USRAHumidity"),
New Search("ElevationUnit", "USElevationUnit"),
New Search("Elevation", "USElevation"),
New Search("StdFlow", "USStdFlow"),
New Search("cboLocation", "cboLocation"),
New Search("cboOperatingHour", "cboOperatingHour"),
New Search("ECCoolingValue", "ECCoolingValue"),
New Search("ECCoolingUnit", "ECCoolingUnit"),
New Search("ECHeatingValue", "ECHeatingValue"),
New Search("ECHeatingUnit", "ECHeatingUnit"),
New Search("EECoolingValue", "EECoolingValue"),
New Search("EECoolingUnit", "EECoolingUnit"),
New Search("EEHeatingValue", "EEHeatingValue"),
New Search("EEHeatingUnit", "EEHeatingUnit"),
New Search("EEBlowerValue", "EEBlowerValue"),
New Search("EEBlowerUnit", "EEBlowerUnit"),
New Search("EEMotorValue", "EEMotorValue"),
New Search("EEMotorUnit", "EEMotorUnit"),
New Search("whCorrugation", "whCorrugation"),
New Search("whFieldInsta", "whFieldInsta"),
New Search("whPassive", "whPassive")
}
    ''' <summary>
    ''' One row of the name map: a name as saved, paired with the control name FieldControl searches
    ''' for.
    ''' </summary>
    Structure Search
        Dim OldName As String
        Dim NewName As String
        Sub New(O As String, N As String)
            OldName = O
            NewName = N
        End Sub
    End Structure

    ''' <summary>
    ''' The saved fields of a product (1 plate, 2 wheel, 3 heat pipe, 4 wrap-around), the record whose
    ''' name a project file's root element takes, and the map from saved names to control names.
    ''' </summary>
    Public Function FieldsOf(ByVal Product As Integer) As String()
        ' Choose gives Nothing for a product outside 1 to 4, so FieldsOf then returns Nothing.
        ' Otherwise the result is the module's own shared array, not a copy, so changing an
        ' element changes the list every later call sees.
        Return Choose(Product, PlateFieldsArray, WheelFieldsArray, HeatpipeFieldsArray, UShapeFieldsArray)
    End Function

    ''' <summary>
    ''' For product 2 this gives "PrjWheel", the bare class name without a namespace. For a product
    ''' outside 1 to 4, Choose gives Nothing and reading .Name throws NullReferenceException.
    ''' </summary>
    Public Function RecordOf(ByVal Product As Integer) As String
        Return Choose(Product, GetType(PrjPlate), GetType(PrjWheel), GetType(PrjHeatPipe), GetType(PrjUShape)).Name
    End Function

    ''' <summary>
    ''' The control that holds a saved field, or Nothing. A name that the map does not hold is the
    ''' control's own name. The defrost inputs are those of the Defrost tab, the economy inputs those
    ''' of the Economy tab.
    ''' </summary>
    Public Function FieldControl(ByVal Field As String, ByVal Product As Integer) As Control
        ' Starts from the saved name so that a name absent from the map is searched for as it
        ' stands.
        Dim Name As String = Field
        ' IIf evaluates both arrays and returns an Object, which the loop enumerates as Search
        ' items. Only product 4 uses SearchNameUS; every other number uses SearchName.
        For Each Item As Search In IIf(Product = 4, SearchNameUS, SearchName)
            ' Example: "whSensible" with product 2 becomes "whSensibleOnly", "Def_ChkRPM" becomes
            ' "Chk_RPM", and "cfmS" with product 4 becomes "USOAAirFlow".
            If Item.OldName = Field Then
                Name = Item.NewName
                Exit For
            End If
        Next
        ' The whole of frm is searched unless the name occurs somewhere under MiniTabsPlain2.
        Dim Holder As Control = frm
        ' Find with True searches all nested controls, so a control inside a page of
        ' MiniTabsPlain2 still counts.
        If frm.MiniTabsPlain2.Controls.Find(Name, True).Length > 0 Then
            ' When the name exists under MiniTabsPlain2, the search narrows to that container only
            ' if the name contains "Def" or starts with "Chk_". Otherwise it moves to
            ' MiniTabsPlain1, so "Chk_RPM" is looked up under MiniTabsPlain2 while "cboLocation"
            ' is looked up under MiniTabsPlain1. This decides which copy is returned when both
            ' containers hold a control with that name.
            Holder = IIf(Name Like "*Def*" Or Name Like "Chk_*", frm.MiniTabsPlain2, frm.MiniTabsPlain1)
        End If
        ' The first match in the holder's nested search is returned; any later controls with the
        ' same name are ignored.
        Dim Found() As Control = Holder.Controls.Find(Name, True)
        ' Nothing is returned when the name is missing from the chosen holder, including a
        ' non-matching name that exists only under MiniTabsPlain2. Callers must check for it
        ' before calling FieldValue or SetFieldValue.
        If Found.Length = 0 Then Return Nothing
        Return Found(0)
    End Function

    ''' <summary>
    ''' Turns a control's state into the string form that SetFieldValue reads back. A Nothing
    ''' control throws NullReferenceException at Ctl.Text, because both TypeOf tests are False for
    ''' Nothing.
    ''' </summary>
    Public Function FieldValue(ByVal Ctl As Control) As String
        ' Boolean.ToString gives "True" or "False", which CBool in SetFieldValue accepts again.
        If TypeOf Ctl Is CheckBox Then Return CType(Ctl, CheckBox).Checked.ToString
        If TypeOf Ctl Is RadioButton Then Return CType(Ctl, RadioButton).Checked.ToString
        ' Every other control, including a ComboBox, is read through its Text, so a ComboBox is
        ' saved as its visible item text, not its index.
        Return Ctl.Text
    End Function

    ''' <summary>
    ''' Reverse of FieldValue. The tests run from most to least specific, so a check or radio button
    ''' is never written through Text.
    ''' </summary>
    Public Sub SetFieldValue(ByVal Ctl As Control, ByVal Value As String)
        If TypeOf Ctl Is CheckBox Then
            ' CBool accepts "True" and "False" in any case, and numeric text such as "0" (False)
            ' or "1" (True). Any other text throws InvalidCastException.
            CType(Ctl, CheckBox).Checked = CBool(Value)
        ElseIf TypeOf Ctl Is RadioButton Then
            CType(Ctl, RadioButton).Checked = CBool(Value)
        ElseIf TypeOf Ctl Is ComboBox AndAlso CType(Ctl, ComboBox).FindStringExact(Value) >= 0 Then
            CType(Ctl, ComboBox).SelectedIndex = CType(Ctl, ComboBox).FindStringExact(Value)
        Else
            ' Used for text boxes and for ComboBox values that match no item; the text is written
            ' exactly as saved, with no unit or number checks.
            Ctl.Text = Value
        End If
    End Sub

End Module
