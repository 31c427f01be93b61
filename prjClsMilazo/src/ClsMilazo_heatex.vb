' Sizes an air-to-air plate heat exchanger through the Heatex64Dll PlateModel library and converts
' its results back into SI psychrometric values. Calculs drives one run.
' convert_psychometric_input derives site pressure, actual flows, humidity ratios, wet bulbs and
' enthalpies from the input properties. fill_input_from_Ralrimex_plates_DLL_var and FIll_VIN put
' those into the library's units and VIN slots, and Model_from_Square_spacing_letter picks a model
' name from an embedded list. The calculation, price and back-conversion steps follow. The field P
' carries site pressure between the steps and the psychrometric helpers, so the steps must run in
' the order Calculs uses.
Imports Heatex64Dll
''' <summary>
''' Callers set the input properties, call Calculs, then read the outputs together with Err and
''' ErrMsg. Every property is a plain wrapper over its backing field, with no checks on the value.
''' </summary>
Public Class ClsMilazo_heatex

    Private varImposed_Letter As String
    Private varImposed_Serie As String
    ''' <summary>
    ''' Chooses the branch in Model_from_Square_spacing_letter. True builds names from
    ''' Imposed_Serie, using Imposed_Letter when it is set. False searches the H2 and H prefixes.
    ''' </summary>
    Private varImposed_Serie_Letter As Boolean
    ''' <summary>
    ''' True means cfms and cfme are standard flows that get rescaled by air density. Both
    ''' conversion methods set it to False whenever Elevation is nonzero, so the standard path runs
    ''' only at Elevation 0.
    ''' </summary>
    Private varFlagStd As Boolean
    Private varElevation As Double
    Private varcfms As Double
    Private varcfme As Double
    Private varT1C As Double
    Private varT3C As Double
    Private varRH1 As Double
    Private varRH3 As Double
    Private varSP1 As Double
    Private varSP3 As Double
    Private varProduct As String
    Private varspacing As Double
    Private varsides As Double
    Private varsidee As Double
    Private varheight As Double
    Private varBPos As Integer
    Private varBWidth As Double
    Private varHorizontal As Boolean
    Private varCoating As Boolean
    Private varLabseal As Boolean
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
    ''' <summary>
    ''' The class itself only ever sets this to True, in convert_heatex_out_to_ralrimex. A reused
    ''' instance therefore keeps a True from an earlier run unless the caller clears it.
    ''' </summary>
    Private varFlagFrost As Boolean = False
    Private varW1 As Double
    Private varW2 As Double
    Private varW3 As Double
    Private varW4 As Double
    Private varEATR As Double
    Private varOACF As Double
    ''' <summary>
    ''' Set first by the model lookup and then overwritten from the library error code. After
    ''' Calculs it reflects whichever of the two ran last.
    ''' </summary>
    Private varErr As Boolean = False
    Private varErrMsg As String = ""
    Private varModel As String = ""
    ''' <summary>
    ''' Filled once when the instance is built; with GetVersion as written the value is "0.00".
    ''' </summary>
    Private VarDLLVersion As String = GetVersion()
    Private varPrice As Double

    Public Property Imposed_Serie_Letter As Boolean
        Get
            Return varImposed_Serie_Letter
        End Get
        Set(value As Boolean)
            varImposed_Serie_Letter = value
        End Set
    End Property

    Public Property Imposed_Serie As String
        Get
            Return varImposed_Serie
        End Get
        Set(value As String)
            varImposed_Serie = value
        End Set
    End Property

    Public Property Imposed_Letter As String
        Get
            Return varImposed_Letter
        End Get
        Set(value As String)
            varImposed_Letter = value
        End Set
    End Property

    Public Property Product As String
        Get
            Return varProduct
        End Get
        Set(value As String)
            varProduct = value
        End Set
    End Property

    Public Property BWidth As Double
        Get
            Return varBWidth
        End Get
        Set(value As Double)
            varBWidth = value
        End Set
    End Property

    Public Property BPos As Integer
        Get
            Return varBPos
        End Get
        Set(value As Integer)
            varBPos = value
        End Set
    End Property
    Public ReadOnly Property DLLVersion As String
        Get
            DLLVersion = VarDLLVersion
        End Get
    End Property

    Public Property FlagStd As Boolean
        Get
            Return varFlagStd
        End Get
        Set(value As Boolean)
            varFlagStd = value
        End Set
    End Property

    Public Property Elevation As Double
        Get
            Return varElevation
        End Get
        Set(value As Double)
            varElevation = value
        End Set
    End Property

    Public Property cfms As Double
        Get
            Return varcfms
        End Get
        Set(value As Double)
            varcfms = value
        End Set
    End Property

    Public Property cfme As Double
        Get
            Return varcfme
        End Get
        Set(value As Double)
            varcfme = value
        End Set
    End Property

    ''' <summary>
    ''' Cold-side inlet temperature in °C (stream 1). T3C is the warm-side inlet. Both convert to °F
    ''' for the library and return as the denominators of the efficiency formulas.
    ''' </summary>
    Public Property T1C As Double
        Get
            Return varT1C
        End Get
        Set(value As Double)
            varT1C = value
        End Set
    End Property

    Public Property T3C As Double
        Get
            Return varT3C
        End Get
        Set(value As Double)
            varT3C = value
        End Set
    End Property

    Public Property RH1 As Double
        Get
            Return varRH1
        End Get
        Set(value As Double)
            varRH1 = value
        End Set
    End Property

    Public Property RH3 As Double
        Get
            Return varRH3
        End Get
        Set(value As Double)
            varRH3 = value
        End Set
    End Property

    ''' <summary>
    ''' Inlet static pressure in Pa. APDs is this value minus the library's cold outlet pressure
    ''' after conversion back to Pa.
    ''' </summary>
    Public Property SP1 As Double
        Get
            Return varSP1
        End Get
        Set(value As Double)
            varSP1 = value
        End Set
    End Property

    Public Property SP3 As Double
        Get
            Return varSP3
        End Get
        Set(value As Double)
            varSP3 = value
        End Set
    End Property

    ''' <summary>
    ''' Written with one decimal and a point into the model name, so a value of 6 becomes "6.0".
    ''' </summary>
    Public Property spacing As Double
        Get
            Return varspacing
        End Get
        Set(value As Double)
            varspacing = value
        End Set
    End Property

    ''' <summary>
    ''' Rounded to an integer by CInt and padded to four digits to form the size part of the model
    ''' name.
    ''' </summary>
    Public Property sides As Double
        Get
            Return varsides
        End Get
        Set(value As Double)
            varsides = value
        End Set
    End Property

    Public Property sidee As Double
        Get
            Return varsidee
        End Get
        Set(value As Double)
            varsidee = value
        End Set
    End Property

    ''' <summary>
    ''' Divided by 25.4 to give the total width in inches that goes to VIN(9) and to Heatex_price.
    ''' </summary>
    Public Property height As Double
        Get
            Return varheight
        End Get
        Set(value As Double)
            varheight = value
        End Set
    End Property

    Public Property Labseal As Boolean
        Get
            Return varLabseal
        End Get
        Set(value As Boolean)
            varLabseal = value
        End Set
    End Property

    Public Property Coating As Boolean
        Get
            Return varCoating
        End Get
        Set(value As Boolean)
            varCoating = value
        End Set
    End Property

    Public Property Horizontal As Boolean
        Get
            Return varHorizontal
        End Get
        Set(value As Boolean)
            varHorizontal = value
        End Set
    End Property

    ''' <summary>
    ''' Set by Heatex_price from the total price output of the library's price call.
    ''' </summary>
    Public Property Price As Double
        Get
            Return varPrice
        End Get
        Set(value As Double)
            varPrice = value
        End Set
    End Property

    Public Property fvels As Double
        Get
            Return varfvels
        End Get
        Set(value As Double)
            varfvels = value
        End Set
    End Property

    Public Property fvele As Double
        Get
            Return varfvele
        End Get
        Set(value As Double)
            varfvele = value
        End Set
    End Property

    Public Property SEffec As Double
        Get
            Return varSEffec
        End Get
        Set(value As Double)
            varSEffec = value
        End Set
    End Property

    Public Property LEffec As Double
        Get
            Return varLEffec
        End Get
        Set(value As Double)
            varLEffec = value
        End Set
    End Property

    Public Property TEffec As Double
        Get
            Return varTEffec
        End Get
        Set(value As Double)
            varTEffec = value
        End Set
    End Property

    Public Property T2C As Double
        Get
            Return varT2C
        End Get
        Set(value As Double)
            varT2C = value
        End Set
    End Property

    Public Property T4C As Double
        Get
            Return varT4C
        End Get
        Set(value As Double)
            varT4C = value
        End Set
    End Property

    Public Property RH2 As Double
        Get
            Return varRH2
        End Get
        Set(value As Double)
            varRH2 = value
        End Set
    End Property

    Public Property RH4 As Double
        Get
            Return varRH4
        End Get
        Set(value As Double)
            varRH4 = value
        End Set
    End Property

    Public Property E1 As Double
        Get
            Return varE1
        End Get
        Set(value As Double)
            varE1 = value
        End Set
    End Property

    Public Property E2 As Double
        Get
            Return varE2
        End Get
        Set(value As Double)
            varE2 = value
        End Set
    End Property

    Public Property E3 As Double
        Get
            Return varE3
        End Get
        Set(value As Double)
            varE3 = value
        End Set
    End Property

    Public Property E4 As Double
        Get
            Return varE4
        End Get
        Set(value As Double)
            varE4 = value
        End Set
    End Property

    Public Property Cond As Double
        Get
            Return varCond
        End Get
        Set(value As Double)
            varCond = value
        End Set
    End Property

    Public Property APDs As Double
        Get
            Return varAPDs
        End Get
        Set(value As Double)
            varAPDs = value
        End Set
    End Property

    Public Property APDe As Double
        Get
            Return varAPDe
        End Get
        Set(value As Double)
            varAPDe = value
        End Set
    End Property

    Public Property qS As Double
        Get
            Return varqS
        End Get
        Set(value As Double)
            varqS = value
        End Set
    End Property

    Public Property qL As Double
        Get
            Return varqL
        End Get
        Set(value As Double)
            varqL = value
        End Set
    End Property

    Public Property qT As Double
        Get
            Return varqT
        End Get
        Set(value As Double)
            varqT = value
        End Set
    End Property

    Public Property EATR As Double
        Get
            Return varEATR
        End Get
        Set(value As Double)
            varEATR = value
        End Set
    End Property

    Public Property OACF As Double
        Get
            Return varOACF
        End Get
        Set(value As Double)
            varOACF = value
        End Set
    End Property

    Public Property Weight As Double
        Get
            Return varWeight
        End Get
        Set(value As Double)
            varWeight = value
        End Set
    End Property

    Public Property FlagFrost As Boolean
        Get
            Return varFlagFrost
        End Get
        Set(value As Boolean)
            varFlagFrost = value
        End Set
    End Property

    Public Property Err As Boolean
        Get
            Return varErr
        End Get
        Set(value As Boolean)
            varErr = value
        End Set
    End Property

    Public Property ErrMsg As String
        Get
            Return varErrMsg
        End Get
        Set(value As String)
            varErrMsg = value
        End Set
    End Property

    Public Property W1 As Double
        Get
            Return varW1
        End Get
        Set(value As Double)
            varW1 = value
        End Set
    End Property

    Public Property W2 As Double
        Get
            Return varW2
        End Get
        Set(value As Double)
            varW2 = value
        End Set
    End Property

    Public Property W3 As Double
        Get
            Return varW3
        End Get
        Set(value As Double)
            varW3 = value
        End Set
    End Property

    Public Property W4 As Double
        Get
            Return varW4
        End Get
        Set(value As Double)
            varW4 = value
        End Set
    End Property

    Public Property Model As String
        Get
            Return varModel
        End Get
        Set(value As String)
            varModel = value
        End Set
    End Property

    ''' <summary>
    ''' VIN has slots 0 to 24 and VOUT has slots 0 to 54. FIll_VIN writes slots 1 to 11 and 13 to
    ''' 16, so slots 0, 12 and 17 to 24 keep their initial zero. get_VOUT_output reads VOUT slots 0
    ''' to 50.
    ''' </summary>
    Private VIN As Double() = New Double(24) {}
    Private VOUT As Double() = New Double(54) {}

    Dim WarmOutletFlow As Double '        1:0.5 m3/s
    Dim WarmPressureOut As Double '       2: Pas
    Dim WarmOutletTemp As Double '        3: deg F
    Dim WarmMoistOut As Double '          4:element "V4"*1000, # grains/lb
    Dim WarmEfficiency As Double '        5: decimal value  #*100 if you want a percentage not decimal
    Dim WarmDryEfficiency As Double '     6: decimal value  #*100 if you want a percentage not decimal
    Dim WarmAirVelocity As Double '       7: M/min
    Dim ColdOutletFlow As Double '        8: m3/h
    Dim ColdPressureOut As Double '       9: p
    Dim ColdOutletTemp As Double '        10: deg F
    Dim ColdMoistOut As Double '          11: grain/lb
    Dim ColdEfficiency As Double '        12: decimal value, percentage = *100
    Dim ColdEfficiencyDry As Double '     13: decimal value, percentage = *100
    Dim ColdAirVelocity As Double '       14: M/min
    Dim Power As Double '                 15: W/ 100%-sensibilité ?
    Dim Condensate As Double '            16: grain per lb
    Dim CondTemp As Double '              17: deg F
    Dim BypassOutPutWidth As Double '     18: inch
    Dim ErrorCode As Double '             29: 1 if calculation is not possible with given inputs
    Dim EnergyClass As Double '           30: A++,A+,A,B,C,D depending on Heatex model
    Dim Tfrost As Double '                32: F  minimum outside temperature before fresh air inlet frosting
    Dim EnergyEfficiency As Double '      33: decimal value?? = *100 to obtain a percentage
    Dim Erp As Double '                   34:
    Dim BypassPressureOut As Double
    Dim BypassPressureOutCorrected As Double

    Dim WarmInletFlow As Double '         31: m3/s
    Dim WarmPressureIn As Double '        32: Pas
    Dim WarmInletTemp As Double '         33: deg F
    Dim WarmMoistIn As Double '           34: lb/lb
    Dim ColdInletFlow As Double '         35: m3/s
    Dim ColdPressureIn As Double '        36: Pas
    Dim ColdInletTemp As Double '         37: deg F
    Dim ColdMoistIn As Double '           38: lb/lb
    Dim WidthTotal As Double '            39: inch
    Dim Step_ As Double '               40: Fontion non expliquée et non implémnetée
    Dim BypassCode As Double '            41: (boolean)
    Dim PressureInlet As Double '         42: -
    Dim DiffPressure As Double '          43: -
    Dim FlowShape As Double '      '      44: -
    Dim HorizontalPlates As Double '      45: (boolean)

    Dim Grains3 As Double
    Dim Grains1 As Double

    Dim WB3_F, WB1_F As Double


    ''' <summary>
    ''' Site pressure in Pa, shared by the steps. Both conversion methods set it from Elevation, and
    ''' W_from_TC_WBC reads it directly. With the barometric formula used there, Elevation 0 gives
    ''' 101325. Elevation 1000 gives 101325 × 0.97744^5.2559 ≈ 89875.
    ''' </summary>
    Dim P = 101325
    ''' <summary>
    ''' Model name such as "H0750/6.0/E". Set by Model_from_Square_spacing_letter, sent to both
    ''' library calls, and copied to Model at the end of convert_heatex_out_to_ralrimex.
    ''' </summary>
    Dim Heatex_model As String

    ''' <summary>
    ''' Standard flows. On the standard path they are copied from cfms and cfme; on the other path
    ''' they are recomputed from them by density. They supply the flow ratio in the efficiency
    ''' formulas.
    ''' </summary>
    Dim scfms As Double
    Dim scfme As Double
    ''' <summary>
    ''' Actual flows at site density; these are passed to the library as the cold and warm inlet
    ''' flows.
    ''' </summary>
    Dim cfms_heatex As Double
    Dim cfme_heatex As Double
    ''' <summary>
    ''' Set by Heatex_price from the weight output of the price call, then divided by 2.205 into
    ''' Weight.
    ''' </summary>
    Dim HexTotalWeight As Double


    ''' <summary>
    ''' Calculs overwrites all of these fields through fill_input_from_Ralrimex_plates_DLL_var, so
    ''' these values only reach VIN when FIll_VIN is called directly afterwards.
    ''' </summary>
    Public Sub fill_input_test()

        WarmInletFlow = 4414.33
        WarmPressureIn = 0
        WarmInletTemp = 68
        WarmMoistIn = 54.51
        ColdInletFlow = 3962.58
        ColdPressureIn = 0
        ColdInletTemp = 14
        ColdMoistIn = 13.47

        WidthTotal = 47.24
        Step_ = 1
        BypassCode = 0
        PressureInlet = 406.78246
        DiffPressure = 0
        FlowShape = 0
        HorizontalPlates = 0

        Heatex_model = "H0750/6.0/E"
    End Sub

    ''' <summary>
    ''' Prices the chosen model for the given total width. Every price input except the width is a
    ''' fixed constant. PlateModel.get_Price fills VOUT_price, whose slots 21 to 29 hold the price
    ''' breakdown and the weight. Only the total from slot 24 and the weight are stored on the
    ''' instance.
    ''' </summary>
    Public Sub Heatex_price(WidthTotal_ As Double, Heatex_model_ As String)

        ' VIN_price(20) gives slots 0 to 20; slots 1 to 15 are written below and the rest stay
        ' zero.
        Dim VIN_price(20) As Double
        Dim VOUT_price As Double() = New Double(50) {}
        Dim Edition As String = ""
        Dim resultat2 As String = ""

        Dim price_input_Type = 0        '44
        Dim Price_input_Height = 2      '45
        Dim Price_input_Width = 2       '46
        Dim Price_input_Total_Width = WidthTotal_       '47

        Dim Price_input_G3_Tempčrature = 0      '52
        Dim Price_input_G3_Rel_Hum = 0      '53
        Dim Price_input_G1_Tempčrature = 0      '54
        Dim Price_input_G1_Rel_Hum = 0      '55

        Dim Price_input_Bypass = 1      '56
        Dim Price_input_length_beam_dig = 0     '57
        Dim Price_input_length_beam_bg = 0      '58
        Dim Price_input_H_variable = 0     '59
        Dim Price_input_Labseal = 0      '60
        Dim Price_input_width_beam_dig = 0     '61
        Dim Price_input_width_beam_bg = 0      '62


        VIN_price(1) = price_input_Type
        VIN_price(2) = Price_input_Height
        VIN_price(3) = Price_input_Width
        VIN_price(4) = Price_input_Total_Width
        VIN_price(5) = Price_input_G3_Tempčrature
        VIN_price(6) = Price_input_G3_Rel_Hum
        VIN_price(7) = Price_input_G1_Tempčrature
        VIN_price(8) = Price_input_G1_Rel_Hum
        VIN_price(9) = Price_input_Bypass
        VIN_price(10) = Price_input_length_beam_dig
        VIN_price(11) = Price_input_length_beam_bg
        VIN_price(12) = Price_input_H_variable
        VIN_price(13) = Price_input_Labseal
        VIN_price(14) = Price_input_width_beam_dig
        VIN_price(15) = Price_input_width_beam_bg

        Dim PM As New PlateModel()
        PM.get_Price(VIN_price, Heatex_model_, VOUT_price, Edition, resultat2, True)

        Dim Price_head As Double = VOUT_price(21)
        Dim Price_heatex As Double = VOUT_price(22)
        Dim Price_MMDU As Double = VOUT_price(23)
        Dim Price_total As Double = VOUT_price(24)
        Dim Price_option As Double = VOUT_price(25)
        Dim Price_fans As Double = VOUT_price(26)
        Dim total_fan As Double = Math.Round(VOUT_price(27), 3)
        Dim G1 As Double = VOUT_price(28)
        ' Weight comes back in lb and convert_heatex_out_to_ralrimex divides it by 2.205 to get
        ' kg, so this has to run before that conversion.
        HexTotalWeight = Math.Round(VOUT_price(29), 3)

        Price = Price_total
        Dim ErrorCode_ As Double = VOUT_price(0)

    End Sub


    ''' <summary>
    ''' Fills W1/W3 in kg water per kg dry air, the enthalpies E1/E3 and the wet bulbs in °F from
    ''' T1C/T3C and RH1/RH3. Must run before fill_input_from_Ralrimex_plates_DLL_var, which reads
    ''' WB1_F, WB3_F and the *_heatex flows.
    ''' </summary>
    Public Sub convert_psychometric_input()

        ' Any nonzero Elevation forces FlagStd to False before the branch below, and that change
        ' stays in the property for later calls.
        If (Elevation > 0) Or (Elevation < 0) Then FlagStd = False
        'Altitude Input affect the standard constant of density
        If FlagStd = True Then
            scfms = cfms
            scfme = cfme
            ' At Elevation 0 this is exactly 101325. pAirIn and pAirOut are ideal-gas densities in
            ' kg/m3; for T1C = 20, 101325 / 0.287 / 293.16 / 1000 ≈ 1.204.
            P = 101325 * ((1 - (2.255770 * (10 ^ -5)) * Elevation) ^ 5.2559)
            Dim pAirIn As Double = ((P / 0.287) / (T1C + 273.16)) / 1000
            Dim pAirOut As Double = ((P / 0.287) / (T3C + 273.16)) / 1000

            ' Scales a standard flow to the actual flow at the inlet density. With a density of
            ' 1.204, cfms_heatex = scfms × 1.2 / 1.204 ≈ 0.997 × scfms. The cold flow uses the T1C
            ' density and the warm flow the T3C density.
            cfms_heatex = scfms / pAirIn * 1.2
            cfme_heatex = scfme / pAirOut * 1.2
        Else
            ' Non-standard flows are already actual flows at the site pressure.
            P = 101325 * ((1 - (2.255770 * (10 ^ -5)) * Elevation) ^ 5.2559)
            cfms_heatex = cfms
            cfme_heatex = cfme
        End If

        ' Stream 3 is the warm inlet. The code takes the saturation pressure at T3C, then the
        ' enhancement factor at site pressure P, then the humidity ratio from RH3. RH3 arrives in
        ' percent and is divided by 100 because WfromRH takes a fraction.
        Dim TK3 As Double = T3C + 273.15
        Dim PS3 As Double = Ps(TK3)
        Dim f3 As Double = f(T3C, P, TK3, PS3)
        W3 = WfromRH(RH3 / 100, f3, PS3, P)
        ' Wetbulb recomputes the pressure from FlagStd and Elevation instead of reading P. After
        ' the Elevation check above, both give the same value.
        Dim WB3_C = Wetbulb(T3C, W3)
        ' Wet bulbs are kept in °F because fill_input_from_Ralrimex_plates_DLL_var sends them to
        ' the library as the inlet moisture values.
        WB3_F = 1.8 * WB3_C + 32

        Dim TK1 As Double = T1C + 273.15
        Dim PS1 As Double = Ps(TK1)
        Dim f1 As Double = f(T1C, P, TK1, PS1)
        W1 = WfromRH(RH1 / 100, f1, PS1, P)
        Dim WB1_C = Wetbulb(T1C, W1)
        WB1_F = 1.8 * WB1_C + 32

        ' E1 and E3 are needed later by TEffec in convert_heatex_out_to_ralrimex, which has no
        ' other source for them.
        E1 = Enthalpy(T1C, W1)
        E3 = Enthalpy(T3C, W3)

        ' There are 7000 grains per pound, so W × 7000 gives grains per pound of dry air; for W1 =
        ' 0.002 this is 14.
        Grains3 = W3 * 7000
        Grains1 = W1 * 7000

    End Sub

    ''' <summary>
    ''' Maps site values into the library's input units. The warm inlet comes from stream 3 (T3C,
    ''' SP3, cfme) and the cold inlet from stream 1 (T1C, SP1, cfms). It reads cfms_heatex,
    ''' cfme_heatex, WB1_F and WB3_F, so convert_psychometric_input must run first.
    ''' </summary>
    Public Sub fill_input_from_Ralrimex_plates_DLL_var()

        WarmInletFlow = cfme_heatex     'm3/s
        ' Divides Pa by 248.48. convert_heatex_out_to_ralrimex multiplies the outlet pressures by
        ' the same factor, so the pressure drops come back in Pa.
        WarmPressureIn = SP3 / 248.48
        ' Converts °C to °F; 20 °C becomes 68 °F.
        WarmInletTemp = 1.8 * T3C + 32               ' deg F
        ' Inlet moisture is given as the wet-bulb temperature in °F.
        ' convert_heatex_out_to_ralrimex reads the library's outlet moisture back on the same
        ' basis.
        WarmMoistIn = WB3_F
        ColdInletFlow = cfms_heatex
        ColdPressureIn = SP1 / 248.48
        ColdInletTemp = 1.8 * T1C + 32
        ColdMoistIn = WB1_F
        ' A height of 1200 becomes about 47.24 inches, the total width sent in VIN(9) and to
        ' Heatex_price.
        WidthTotal = height / 25.4                 'inch
        ' The remaining inputs are fixed and take the same values on every call, whatever the
        ' properties hold.
        Step_ = 1
        BypassCode = 0
        PressureInlet = 406.78246
        DiffPressure = 0
        FlowShape = 0
        HorizontalPlates = 0

    End Sub

    ''' <summary>
    ''' Copies the staged fields into their VIN slots. It reads only fields, so it must follow
    ''' fill_input_from_Ralrimex_plates_DLL_var (or fill_input_test) to send current values.
    ''' </summary>
    Public Sub FIll_VIN()

        VIN(1) = WarmInletFlow
        VIN(2) = WarmPressureIn
        VIN(3) = WarmInletTemp
        VIN(4) = WarmMoistIn
        VIN(5) = ColdInletFlow
        VIN(6) = ColdPressureIn
        VIN(7) = ColdInletTemp
        VIN(8) = ColdMoistIn
        VIN(9) = WidthTotal
        VIN(10) = Step_
        VIN(11) = BypassCode
        VIN(13) = PressureInlet
        VIN(14) = DiffPressure
        VIN(15) = FlowShape
        VIN(16) = HorizontalPlates

    End Sub

    ''' <summary>
    ''' Runs one full selection. If no model name matches the embedded list, Err is True, ErrMsg
    ''' says the model is not available, and neither library call runs. The library-derived outputs
    ''' then keep their earlier values, while W1, W3, E1, E3 and FlagStd have already been updated.
    ''' </summary>
    Public Sub Calculs()

        convert_psychometric_input()
        fill_input_from_Ralrimex_plates_DLL_var()
        FIll_VIN()

        ' The model lookup needs only sides, spacing and the imposed-series properties, so placing
        ' it after FIll_VIN leaves VIN unaffected.
        Model_from_Square_spacing_letter()
        If Err = False Then

            Dim PM As New PlateModel()
            ' The library fills VOUT from VIN and the model name. get_VOUT_output must follow
            ' before anything reads the staged output fields.
            PM.Get_Calculation(VIN, Heatex_model, VOUT, True)

            get_VOUT_output()
            Heatex_price(WidthTotal, Heatex_model)
            ' Runs last because it needs the VOUT values, the weight from Heatex_price, and W1,
            ' E1, E3 and the standard flows from convert_psychometric_input.
            convert_heatex_out_to_ralrimex()

        End If

    End Sub

    ''' <summary>
    ''' Efficiencies are turned into percent here; all other values stay in library units until
    ''' convert_heatex_out_to_ralrimex.
    ''' </summary>
    Public Sub get_VOUT_output()

        WarmOutletFlow = VOUT(21)
        WarmPressureOut = VOUT(22)
        WarmOutletTemp = VOUT(23)
        WarmMoistOut = VOUT(24)
        WarmEfficiency = VOUT(32) * 100
        WarmDryEfficiency = VOUT(41) * 100
        WarmAirVelocity = VOUT(39)
        ColdOutletFlow = VOUT(25)
        ColdPressureOut = VOUT(26)
        ColdOutletTemp = VOUT(27)
        ColdMoistOut = VOUT(28)
        ColdEfficiency = VOUT(33) * 100
        ColdEfficiencyDry = VOUT(42) * 100
        ColdAirVelocity = VOUT(40)
        Power = VOUT(29)
        Condensate = VOUT(31)
        CondTemp = VOUT(34)
        BypassOutPutWidth = VOUT(35)
        ' Slot 0 holds the library's error code; convert_heatex_out_to_ralrimex treats exactly 1
        ' as failure.
        ErrorCode = VOUT(0)
        EnergyClass = VOUT(45)
        ' Frost temperature in °F; convert_heatex_out_to_ralrimex converts it to °C before
        ' comparing it with T1C.
        Tfrost = VOUT(46)
        EnergyEfficiency = VOUT(47)
        Erp = VOUT(48)
        BypassPressureOut = VOUT(49)
        BypassPressureOutCorrected = VOUT(50)

    End Sub


    ''' <summary>
    ''' Returns every line of an embedded resource exactly as written, without splitting on commas
    ''' or trimming, so callers match whole lines. The name must carry the assembly's resource
    ''' namespace prefix. An unknown name throws FileNotFoundException, and an empty resource gives
    ''' an empty list. The Return inside the Using blocks still disposes the reader and the stream.
    ''' </summary>
    Public Function ReadEmbeddedCsv(resourceName As String) As List(Of String)
        Dim lines As New List(Of String)()

        Using stream As IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
            If stream IsNot Nothing Then
                Using reader As New IO.StreamReader(stream)
                    While Not reader.EndOfStream
                        lines.Add(reader.ReadLine())
                    End While
                    Return lines
                End Using
            Else
                Throw New IO.FileNotFoundException("Embedded resource not found.")
            End If
        End Using
    End Function

    ''' <summary>
    ''' Builds candidate names as prefix + four-digit size + "/" + spacing with one decimal + "/" +
    ''' letter, and keeps the first that appears as a line of the embedded list. For sides 750 and
    ''' spacing 6 with no imposed series, the order is H20750/6.0/C, H0750/6.0/C, H20750/6.0/A,
    ''' H0750/6.0/A, H20750/6.0/E, H0750/6.0/E. On no match, Heatex_model keeps the last name tried
    ''' and Err stays True.
    ''' </summary>
    Public Sub Model_from_Square_spacing_letter()

        Dim Pos As Integer
        Dim Pos_letter As String
        ' CInt rounds to the nearest integer, with halves going to the even one, so 749.6 gives
        ' 750 and 750.5 also gives 750.
        Dim Square As Integer = CInt(sides)

        Dim lines As New List(Of String)()
        Dim resourceName As String = "prjClsMilazo.Heatex_model_list_2024_09_17.csv"
        lines = ReadEmbeddedCsv(resourceName)

        ' "D4" pads to four digits, so 750 becomes "0750"; values of 10000 or more keep all their
        ' digits.
        Dim Square_String As String = Square.ToString("D4")
        ' Written with a point, as in the list entries, whatever the current culture.
        Dim spacing_String As String = spacing.ToString("0.0", Globalization.CultureInfo.InvariantCulture)

        Dim Allowed_series = New List(Of String) From {
            "C",
            "A",
            "E"
        }
        Dim Allowed_series_Letter = New List(Of String) From {
            "H2",
            "H"
        }

        ' With an imposed series only the imposed letter is tried, or without one the letters C,
        ' A and E, in that order. Otherwise each letter is tried with H2 before H, so H2 wins
        ' when both exist.
        If Imposed_Serie_Letter = True Then

            ' An empty or missing Imposed_Letter falls back to C, A and E in turn. Err and ErrMsg
            ' are rewritten on every attempt, so their final values reflect either the matching
            ' name or the last failure.
            For Each ser In If(String.IsNullOrEmpty(Imposed_Letter), Allowed_series, New List(Of String) From {Imposed_Letter})

                Heatex_model = Imposed_Serie + Square_String + "/" + spacing_String + "/" + ser

                ' List.Contains compares each whole line ordinally and case-sensitively, so a line
                ' with extra columns or trailing spaces never matches.
                If lines.Contains(Heatex_model) Then
                    Err = False
                    ErrMsg = ""
                    Exit For
                Else
                    Err = True
                    ErrMsg = "This Model is not available"
                End If
            Next

        ElseIf Imposed_Serie_Letter = False Then

            For Each serLetter In Allowed_series
                For Each serient In Allowed_series_Letter

                    Heatex_model = serient + Square_String + "/" + spacing_String + "/" + serLetter

                    If lines.Contains(Heatex_model) Then
                        Err = False
                        ErrMsg = ""
                        ' Exit Sub leaves both loops at the first match, which is what gives H2
                        ' priority over H for the same letter.
                        Exit Sub
                    Else
                        Err = True
                        ErrMsg = "This Model is not available"
                    End If
                Next
            Next

        End If
    End Sub

    ''' <summary>
    ''' Converts library outputs back to site values and derives efficiencies, pressure drops and
    ''' loads. SEffec, LEffec and TEffec each take (cold outlet − cold inlet) / (warm inlet − cold
    ''' inlet) and multiply it by scfms / min(scfms, scfme), a factor of 1 when scfms ≤ scfme. With
    ''' T1C 0, T3C 20, T2C 14 and balanced flows, SEffec = 70; with scfms = 1.2 × scfme it is 84.
    ''' Equal inlet values on the two streams divide by zero in Double arithmetic, giving an
    ''' infinite or NaN percentage rather than an exception.
    ''' </summary>
    Public Sub convert_heatex_out_to_ralrimex()

        If (Elevation > 0) Or (Elevation < 0) Then FlagStd = False
        'Altitude Input affect the standard constant of density
        Dim cfs As Double
        ' On the standard path, P goes back to 101325 and the dry-air mass flow cfs uses a fixed
        ' density of 1.2. The factor 0.02831684659 converts cubic feet to cubic metres and /60
        ' converts per minute to per second. So 2000 gives 2000 × 0.0283168 / 60 ≈ 0.9439, and ≈
        ' 1.133 after the density.
        If FlagStd = True Then
            P = 101325
            Dim pAirIn = 1.2
            Dim pAirOut = 1.2

            cfs = scfms * 0.02831684659 / 60 * pAirIn
            Dim cfe = scfme * 0.02831684659 / 60

        Else

            P = 101325 * ((1 - (2.255770 * (10 ^ -5)) * Elevation) ^ 5.2559)

            ' Site densities are used here. The standard flows are derived from the actual flows
            ' by density ratio. With Elevation 1000 and T1C 20 the density is about 1.068, so
            ' scfms ≈ 0.890 × cfms. The efficiency ratios below use these derived values.
            Dim pAirIn As Double = ((P / 0.287) / (T1C + 273.16)) / 1000
            Dim pAirOut As Double = ((P / 0.287) / (T3C + 273.16)) / 1000

            'Cfms and cfme variables shall be applicated to ralrimex plate
            scfms = cfms * pAirIn / 1.2
            scfme = cfme * pAirOut / 1.2

            cfs = cfms * 0.02831684659 / 60 * pAirIn
            Dim cfe = cfme * 0.02831684659 / 60

        End If

        'Temperature
        '*******************************************************

        T2C = (ColdOutletTemp - 32) * 5 / 9
        ' Both outlet temperatures come back in °F; 59 °F gives (59 − 32) × 5 / 9 = 15 °C.
        T4C = (WarmOutletTemp - 32) * 5 / 9

        'Humidite
        '*******************************************************

        Dim WBC_outputCold As Double = ColdMoistOut
        Dim WBC_outputWarm As Double = WarmMoistOut

        ' Outlet moisture comes back as a wet bulb in °F, so it is turned into °C and then into a
        ' humidity ratio. W_from_TC_WBC reads the field P set in the branch above, which is why
        ' this step follows that branch.
        Dim WB2_C = (WBC_outputCold - 32) * 5 / 9
        Dim WB4_C = (WBC_outputWarm - 32) * 5 / 9

        W4 = W_from_TC_WBC(T4C, WB4_C)
        W2 = W_from_TC_WBC(T2C, WB2_C)

        'Humidité Relative
        Dim TK2 As Double = T2C + 273.15
        ' Relative humidity is computed at site pressure P and scaled to percent, the same basis
        ' RH1 and RH3 use on input.
        Dim PS2 As Double = Ps(TK2)
        Dim f2 As Double = f(T2C, P, TK2, PS2)
        RH2 = 100 * RelativeHumidity(W2, f2, PS2, P)

        Dim TK4 As Double = T4C + 273.15
        Dim PS4 As Double = Ps(TK4)
        Dim f4 As Double = f(T4C, P, TK4, PS4)
        RH4 = 100 * RelativeHumidity(W4, f4, PS4, P)

        'Enthalpy
        '*******************************************************
        E2 = Enthalpy(T2C, W2)
        E4 = Enthalpy(T4C, W4)

        'Velocity
        '*******************************************************
        fvels = ColdAirVelocity / 196.8504
        ' 196.8504 is the number of feet per minute in one metre per second, so these divisions
        ' turn ft/min values into m/s.
        fvele = WarmAirVelocity / 196.8504

        'SENSIBLE's EFFICIENCY (Hx) /The temperature profile/
        '*******************************************************

        SEffec = ((scfms / If(scfms < scfme, scfms, scfme)) * (T2C - T1C) / (T3C - T1C)) * 100

        'LATENT's EFFICIENCY (Hx) /MOIST/
        '*******************************************************

        LEffec = ((scfms / If(scfms < scfme, scfms, scfme)) * (W2 - W1) / (W3 - W1)) * 100

        'TOTAL's EFFICIENCY (Hx) /Consider both SENSIBLE's AND LATENT's/
        '*******************************************************

        TEffec = ((scfms / If(scfms < scfme, scfms, scfme)) * (E2 - E1) / (E3 - E1)) * 100


        ' Divides the library condensate by 2.2, the pound-per-kilogram factor.
        Cond = Condensate / 2.2

        ' Multiplying by 248.48 returns the outlet pressures to Pa. APDs and APDe are inlet minus
        ' outlet, so they are positive when pressure falls across the exchanger.
        Dim SP1_after_Hx = ColdPressureOut * 248.48
        Dim SP3_after_Hx = WarmPressureOut * 248.48
        APDs = SP1 - SP1_after_Hx
        APDe = SP3 - SP3_after_Hx


        '******************************

        qS = (cfs) * 1000 * (T2C - T1C) * 1.006
        ' Mass flow in kg/s × 1000 × ΔT × 1.006 kJ/(kg·K) gives watts: 1.133 × 1000 × 14 × 1.006 ≈
        ' 15957 for qS. qL applies 2468 kJ/kg to the humidity-ratio change. Both loads use the
        ' cold-side flow only.
        qL = (cfs) * 1000 * 2468 * (W2 - W1)

        ' Uses absolute values so that a sensible gain and a latent loss add together rather than
        ' cancel.
        qT = Math.Abs(qS) + Math.Abs(qL)

        '*************************************************************************************
        Weight = HexTotalWeight / 2.205
        ErrMsg = ""

        ' Tfrost arrives in °F; 23 °F becomes −5 °C, and a cold inlet below that value sets
        ' FlagFrost.
        Dim Tfrost_C = (Tfrost - 32) * 5 / 9

        If T1C < Tfrost_C Then

            FlagFrost = True

        End If

        EATR = 0

        ' Ratio of the library's cold inlet flow to its cold outlet flow; a zero outlet flow gives
        ' an infinite or NaN value.
        OACF = (ColdInletFlow / ColdOutletFlow)

        '*********************************************
        ' Check Error Message
        '*********************************************

        If ErrorCode = 1 Then

            ' This overwrites the Err = False left by a successful model lookup. Because ErrMsg
            ' was cleared just above, a library failure ends with Err True and an empty ErrMsg.
            Err = True

        Else
            Err = False
        End If

        Model = Heatex_model

    End Sub

    ''' <summary>
    ''' Humidity ratio from dry-bulb and wet-bulb °C, using the psychrometric wet-bulb relation. The
    ''' saturated ratio at the wet bulb is weighted by latent terms and reduced by the sensible term
    ''' (TC − WBC) × 1.006. It reads the field P, so the caller must set P first. Wetbulb solves the
    ''' same relation with Ps and an enhancement factor, so a W to wet bulb to W round trip need not
    ''' return W exactly.
    ''' </summary>
    Public Function W_from_TC_WBC(TC As Double, WBC As Double) As Double

        Dim Pressure As Double
        Dim psat As Double
        Dim HumRat As Double
        Dim NumBar As Double
        Dim DenBarPs As Double
        Dim HS As Double

        '   get the moisture ratio as function of dry-bulb temperature and wetbuld temperature (#/#)
        '   using equations from Psychrometrics from Principles to Applications p. 70

        Pressure = P

        NumBar = 2501 - 2.381 * WBC
        psat = PSATURATION(WBC)
        ' 0.621945 is the ratio of the molar masses of water and dry air; psat and Pressure are
        ' both in Pa, so the result is dimensionless.
        DenBarPs = 0.621945 * psat / (Pressure - psat)

        HS = (TC - WBC) * 1.006
        HumRat = ((NumBar * DenBarPs - HS) / (2501 + 1.805 * TC - 4.186 * WBC))

        W_from_TC_WBC = HumRat

    End Function


    ''' <summary>
    ''' Saturation vapour pressure in Pa for TS in °C. At or below 0 °C the first coefficient set is
    ''' used, and above 0 °C the second. The branch not taken leaves its term at zero, so the final
    ''' sum picks the active one. Outside −100 to 200 it returns 9999 as a marker, not a pressure.
    ''' The coefficients are Single, so only about seven significant digits take part.
    ''' </summary>
    Public Function PSATURATION(TS As Double) As Double

        'Vapour Pressure Formulation for Water in Range 0 to 100 °C. JPCRD 8, 3 (1973) 619-627.

        Dim C14 As Single = 6.3925247
        Dim C15 As Single = -0.009677843
        Dim C16 As Single = 6.2215701 * (10 ^ -07)
        Dim C17 As Single = 2.0747826 * (10 ^ -09)
        Dim C18 As Single = -9.4840239 * (10 ^ -13)

        Dim C19 As Single = 4.1635019
        Dim C20 As Single = -5674.5361328125   'drop the -6096.9385 in the exponential
        Dim C21 As Single = 0.00057540263
        Dim E4_1 = 1000

        Dim C22_1 As Single = 1.3914993
        Dim C23_1 As Single = -0.04864024
        Dim C24_1 As Single = 4.176477 * (10 ^ -05)
        Dim C25_1 As Single = -1.4452093 * (10 ^ -08)
        Dim C26_1 As Single = 8.2737173 * (10 ^ -15)
        Dim C27_1 As Single = 6.5459671
        Dim C28_1 As Single = -5800.2207     'drop the -5536.3960 in the exponential
        Dim C29_1 As Single = 0.00058657777
        Dim E4_2 = 1000

        Dim PAWS_1 As Double
        Dim PAWS_2 As Double

        If TS < -100 Or TS > 200 Then
            PSATURATION = 9999
            Exit Function
        End If
        Dim TK As Double = TS + 273.15

        'temperatures lower or equal to 0°C
        If TS <= 0 Then

            PAWS_1 = Math.Exp((C20 / TK) + C14 + (C15 * TK) + (C16 * TK ^ 2) + (C17 * TK ^ 3) + (C18 * TK ^ 4) + (C19 * Math.Log(TK))) / E4_1

        Else 'temperatures higher than 0°C

            PAWS_2 = Math.Exp((C28_1 / TK) + C22_1 + (C23_1 * TK) + (C24_1 * TK ^ 2) + (C25_1 * TK ^ 3) + (C27_1 * Math.Log(TK))) / E4_1

        End If

        ' Dividing by E4_1 and multiplying by 1000 cancel out, so the result is the exponential
        ' itself.
        PSATURATION = (PAWS_1 + PAWS_2) * 1000



    End Function

    ''' <summary>
    ''' Below 273.15 K a fifth-degree polynomial in TK is used. From 273.15 K up, theta is a
    ''' corrected temperature, and the quadratic in A1, A2 and A3 is solved for a value whose fourth
    ''' power is the pressure in MPa. The factor 10^6 turns that into Pa, giving about 2339 at
    ''' 293.15 K.
    ''' </summary>
    Public Function Ps(TK As Double) As Double   ' given a temperature in K, returns the corresponding saturation pressure

        Dim theta As Double
        Dim A1 As Double
        Dim A2 As Double
        Dim A3 As Double
        Dim C As Double
        Dim e3 As Double

        If TK < 273.15 Then  'use basic equation for below 0degC

            C = -1.9221595948 * (10 ^ 6)
            C = C + 4.02888652380 * (10 ^ 4) * (TK)
            C = C - 3.38501275370 * (10 ^ 2) * (TK ^ 2)
            C = C + 1.425383278154 * (10 ^ 0) * (TK ^ 3)
            C = C - 3.00897289940 * (10 ^ -3) * (TK ^ 4)
            C = C + 2.54826078350 * (10 ^ -6) * (TK ^ 5)

            Ps = C

        Else    'use the steam table equations of IAPWS-95

            theta = (TK / 1) - (0.23855557567849 / ((TK / 1) - 650.17534844798))
            A1 = theta ^ 2 + (1167.0521452767 * theta) - 724213.16703206
            A2 = -17.073846940092 * (theta ^ 2) + (12020.82470247 * theta) - (3.2325550322333 * (10 ^ 6))
            A3 = 14.91510861353 * (theta ^ 2) - (4823.2657361591 * theta) + 405113.40542057

            e3 = ((2 * A3) / (-A2 + (((A2 ^ 2) - (4 * A1 * A3)) ^ 0.5))) ^ 4

            Ps = (1 * 10 ^ 6) * (e3)

        End If

    End Function

    ''' <summary>
    ''' Enhancement factor for saturated moist air, the factor by which the vapour content at
    ''' pressure P exceeds the pure-water value Ps. It builds temperature-only terms (A4, A3, B11,
    ''' beta and the virial coefficients Baa to Cwww). It then refines the saturated air mole
    ''' fraction Xas by Newton steps SumA / SumB from 0.99999999 and returns exp of the sum of A2
    ''' terms 1 to 15. Inside, P and Ps are the parameters, not the class field and method with
    ''' those names. Typical values are slightly above 1.
    ''' </summary>
    Public Function f(TC As Double, P As Double, TK As Double, Ps As Double) As Double 'given P/Pws, temperature in C, pressure in Pa,
        '        temperature in K, and Saturation Pressure in Pa,
        '        return the enhancement factor (dimensionless)

        Dim YFac As Double
        Dim A3 As Double
        Dim B11 As Double

        Dim A4 As Double

        Dim coeff(0 To 33, 0 To 2) As Double
        Dim beta As Double
        Dim A2(0 To 15) As Double
        Dim B2(0 To 15) As Double
        Dim i As Integer
        Dim k As Integer
        Dim X As Double
        Dim Ttop As Double
        Dim Xas As Double
        Dim SumA As Double
        Dim SumB As Double
        Dim Baa, Baw, Bww, Caaa, Caaw, Caww, Cwww As Double
        'get the YFac (X) (enhancement factor, dimensionless) at given
        '   temperature (Deg C) and pressure (Pa)
        'Fitting to Hyland and Wexler's coefficients and then converting as
        'done in Guide to the Properties of Humid Air (Bahnfleth et. al. 2002)

        'use the A4 equation from page 26-that's when temperature is below 180°C
        If (TC >= 180) Then  'from Table 4, A34 is not defined for > 180degC
            A4 = 0
        Else
            A4 = 0.001 * (((0.7120189263 * 10 ^ -3) + (5.200072758 * 10 ^ -6) * TC) / (1 + (0.01093290154 * TC) - (0.3305044473 * 10 ^ -4) * TC ^ 2)) ^ 2

        End If


        '       SubCritical (sub 0degC) values:
        Ttop = 1000 / (TC + 273.15)

        A3 = Math.Exp(-19.786773 + 23.393048 * Ttop - 9.8984983 * Ttop ^ 2 + 2.2363172 * Ttop ^ 3 - 0.29618434 * Ttop ^ 4 + 0.017084932 * Ttop ^ 5)

        'equation A39 in ASHRAE (sub 0degC
        B11 = -288743.088 + 111167.594 * Ttop + 491323.518 / Ttop - 2.79882964000000E+04 * Ttop ^ 2 _
              - 5.29382752000000E+05 / Ttop ^ 2 + 4.44444530000000E+03 * Ttop ^ 3 _
              + 3.28398259000000E+05 / Ttop ^ 3 - 4.04940980000000E+02 * Ttop ^ 4 _
              - 8.95056879000000E+04 / Ttop ^ 4 + 1.61931127000000E+01 * Ttop ^ 5

        ' equation A31 in ASHRAE (sub 0degC
        ' equation A32 in ASHRAE

        YFac = (0.22 / A3 + 0.78 / B11)
        X = 0.0001 * YFac / 101325

        coeff(0, 0) = 0
        coeff(0, 1) = -2
        coeff(0, 2) = 0.14632971213167
        coeff(1, 0) = 0
        coeff(1, 1) = -1
        coeff(1, 2) = -0.84548187169114
        coeff(2, 0) = 0
        coeff(2, 1) = 0
        coeff(2, 2) = -3.7563603672040005
        coeff(3, 0) = 0
        coeff(3, 1) = 1
        coeff(3, 2) = 3.3855169168385
        coeff(4, 0) = 0
        coeff(4, 1) = 2
        coeff(4, 2) = -0.95791963387872
        coeff(5, 0) = 0
        coeff(5, 1) = 3
        coeff(5, 2) = 0.15772038513228
        coeff(6, 0) = 0
        coeff(6, 1) = 4
        coeff(6, 2) = -0.016616417199501
        coeff(7, 0) = 0
        coeff(7, 1) = 5
        coeff(7, 2) = 0.00081214629983568
        coeff(8, 0) = 1
        coeff(8, 1) = -9
        coeff(8, 2) = 0.00028319080123804
        coeff(9, 0) = 1
        coeff(9, 1) = -7
        coeff(9, 2) = -0.00060706301565874
        coeff(10, 0) = 1
        coeff(10, 1) = -1
        coeff(10, 2) = -0.018990068218419004
        coeff(11, 0) = 1
        coeff(11, 1) = 0
        coeff(11, 2) = -0.032529748770505004
        coeff(12, 0) = 1
        coeff(12, 1) = 1
        coeff(12, 2) = -0.021841717175414
        coeff(13, 0) = 1
        coeff(13, 1) = 3
        coeff(13, 2) = -5.283835796993001E-05
        coeff(14, 0) = 2
        coeff(14, 1) = -3
        coeff(14, 2) = -0.00047184321073267
        coeff(15, 0) = 2
        coeff(15, 1) = 0
        coeff(15, 2) = -0.00030001780793026
        coeff(16, 0) = 2
        coeff(16, 1) = 1
        coeff(16, 2) = 4.7661393906987E-05
        coeff(17, 0) = 2
        coeff(17, 1) = 3
        coeff(17, 2) = -4.4141845330846005E-06
        coeff(18, 0) = 2
        coeff(18, 1) = 17
        coeff(18, 2) = -7.2694996297594E-16
        coeff(19, 0) = 3
        coeff(19, 1) = -4
        coeff(19, 2) = -3.1679644845054E-05
        coeff(20, 0) = 3
        coeff(20, 1) = 0
        coeff(20, 2) = -2.8270797985312004E-06
        coeff(21, 0) = 3
        coeff(21, 1) = 6
        coeff(21, 2) = -8.5205128120103E-10
        coeff(22, 0) = 4
        coeff(22, 1) = -5
        coeff(22, 2) = -2.2425281908000003E-06
        coeff(23, 0) = 4
        coeff(23, 1) = -2
        coeff(23, 2) = -6.517122289560099E-07
        coeff(24, 0) = 4
        coeff(24, 1) = 10
        coeff(24, 2) = -1.4341729937924E-13
        coeff(25, 0) = 5
        coeff(25, 1) = -8
        coeff(25, 2) = -4.0516996860117E-07
        coeff(26, 0) = 8
        coeff(26, 1) = -11
        coeff(26, 2) = -1.2734301741641E-09
        coeff(27, 0) = 8
        coeff(27, 1) = -6
        coeff(27, 2) = -1.7424871230634003E-10
        coeff(28, 0) = 21
        coeff(28, 1) = -29
        coeff(28, 2) = -6.876213129553101E-19
        coeff(29, 0) = 23
        coeff(29, 1) = -31
        coeff(29, 2) = 1.4478307828521E-20
        coeff(30, 0) = 29
        coeff(30, 1) = -38
        coeff(30, 2) = 2.6335781662795E-23
        coeff(31, 0) = 30
        coeff(31, 1) = -39
        coeff(31, 2) = -1.1947622640071E-23
        coeff(32, 0) = 31
        coeff(32, 1) = -40
        coeff(32, 2) = 1.8228094581404E-24
        coeff(33, 0) = 32
        coeff(33, 1) = -41
        coeff(33, 2) = -9.3537087292458E-26

        ' beta sums 34 terms, one per coeff row, and each row holds two exponents and a
        ' coefficient. VB starts the local at zero, so no explicit reset is needed.
        For i = 0 To 33
            beta = -(461.526 * TK / 16530000.0) * coeff(i, 2) * coeff(i, 0) * (7.1 - P / 16530000.0) ^ (coeff(i, 0) - 1) * (1386 / TK - 1.222) ^ coeff(i, 1) + beta
        Next
        beta = beta * 18.01528

        Baa = 31.831763 - 719.51195 / TK - 6.538137E+06 / TK ^ 2 + 1.5929828E+09 / TK ^ 3 - 2.5588842E+11 / TK ^ 4 + 2.2300382E+13 / TK ^ 5 - 8.279346500000001E+14 / TK ^ 6
        Caaa = 1297.5378 + 46021.328 / TK + 4.0813154E+07 / TK ^ 2 - 3.202391E+09 / TK ^ 3 + 2.2964785E+11 / TK ^ 4 - 5.3683467E+12 / TK ^ 5 - 2.1183915E+14 / TK ^ 6
        Bww = -4965.8164 + 1.8191886E+07 / TK - 2.92013995058E+10 / TK ^ 2 + 2.7032989E+13 / TK ^ 3 - 1.6045262E+16 / TK ^ 4 + 6.3750397E+18 / TK ^ 5 - 1.7206027E+21 / TK ^ 6 + 3.1222306000000004E+23 / TK ^ 7 - 3.6643847E+25 / TK ^ 8 + 2.5256562E+27 / TK ^ 9 - 7.929348E+28 / TK ^ 10
        Cwww = -(10 ^ 6 * Math.Exp(-6.566276606 + 0.3894679516 * TK - 0.0034281020537 * TK ^ 2 + 1.333924918E-05 * TK ^ 3 - 2.726404078E-08 * TK ^ 4 + 2.839369136E-11 * TK ^ 5 - 1.18911433E-14 * TK ^ 6))
        Baw = 32.366097 - 14113.8 / TK - 1.244535E+06 / TK ^ 2 - 2.348789E+09 / TK ^ 4
        Caaw = 482.737 + 105678 / TK - 6.56394E+07 / TK ^ 2 + 2.94442E+10 / TK ^ 3 - 3.19317E+12 / TK ^ 4
        Caww = -1000000.0 * Math.Exp(-10.72887 + 3478.04 / TK - 383383 / TK ^ 2 + 3.3406E+07 / TK ^ 3)

        Xas = 0.99999999
        ' Runs at most 101 Newton passes. The exit test is on the signed step, so a negative step
        ' also ends the loop. SumA and SumB are cleared only when another pass follows.
        For k = 0 To 100

            A2(0) = -Math.Log((P - Xas * P) / Ps)
            A2(1) = ((1 + A4 * Ps) * (P - Ps) - A4 * (P ^ 2 - Ps ^ 2) / 2) / (8314.4 * TK) * beta
            A2(2) = Math.Log(1 - X * Xas * P)
            A2(3) = Xas ^ 2 * P / (8314.4 * TK) * Baa / 1000
            A2(4) = -(2 * Xas ^ 2 * P / (8314.4 * TK)) * Baw / 1000
            A2(5) = -((P - Ps - Xas ^ 2 * P) / (8314.4 * TK)) * Bww / 1000
            A2(6) = Xas ^ 3 * P ^ 2 / (8314.4 * TK) ^ 2 * Caaa / 1000000.0
            A2(7) = 3 * Xas ^ 2 * (1 - 2 * Xas) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * Caaw / 1000000.0
            A2(8) = -(3 * Xas ^ 2 * (1 - Xas) * P ^ 2 / (8314.4 * TK) ^ 2) * Caww / 1000000.0
            A2(9) = -(((1 + 2 * Xas) * (1 - Xas) ^ 2 * P ^ 2 - Ps ^ 2) / (2 * (8314.4 * TK) ^ 2)) * Cwww / 1000000.0
            A2(10) = -(Xas ^ 2 * (1 - 3 * Xas) * (1 - Xas) * P ^ 2 / (8314.4 * TK) ^ 2) * Baa * Bww / 1000000.0
            A2(11) = -(2 * Xas ^ 3 * (2 - 3 * Xas) * P ^ 2 / (8314.4 * TK) ^ 2) * Baa * Baw / 1000000.0
            A2(12) = 6 * Xas ^ 2 * (1 - Xas) ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * Bww * Baw / 1000000.0
            A2(13) = -(3 * Xas ^ 4 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * Baa ^ 2 / 1000000.0
            A2(14) = -(2 * Xas ^ 2 * (1 - Xas) * (1 - 3 * Xas) * P ^ 2 / (8314.4 * TK) ^ 2) * Baw ^ 2 / 1000000.0
            A2(15) = -((Ps ^ 2 - (1 + 3 * Xas) * (1 - Xas) ^ 3 * P ^ 2) / (2 * (8314.4 * TK) ^ 2)) * Bww ^ 2 / 1000000.0

            B2(0) = P / Ps / ((P - Xas * P) / Ps)
            B2(1) = 0
            B2(2) = -(X * P) / (1 - X * Xas * P)
            B2(3) = 2 * Xas * P / (8314.4 * TK) * Baa / 1000
            B2(4) = -(4 * Xas * P / (8314.4 * TK)) * Baw / 1000
            B2(5) = 2 * Xas * P / (8314.4 * TK) ^ 2 * Bww / 1000
            B2(6) = 3 * Xas ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * Caaa / 1000000.0
            B2(7) = (6 * Xas - 18 * Xas ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * Caaw / 1000000.0
            B2(8) = -((6 * Xas - 9 * Xas ^ 2) * P ^ 2 / (8314.4 * TK) ^ 2) * Caww / 1000000.0
            B2(9) = -((6 * Xas + 6 * Xas ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * Cwww / 1000000.0
            B2(10) = -((2 * Xas - 12 * Xas ^ 2 + 12 * Xas ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * Baa * Bww / 1000000.0
            B2(11) = -((12 * Xas ^ 2 - 24 * Xas ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * Baa * Baw / 1000000.0
            B2(12) = (12 * Xas - 36 * Xas ^ 2 + 24 * Xas ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2 * Bww * Baw / 1000000.0
            B2(13) = -(12 * Xas ^ 3 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * Baa ^ 2 / 1000000.0
            B2(14) = -((4 * Xas - 24 * Xas ^ 2 + 24 * Xas ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * Baw ^ 2 / 1000000.0
            B2(15) = (-1 - 18 * Xas + 24 * Xas ^ 2 - 12 * Xas ^ 3) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * Bww ^ 2 / 1000000.0

            For i = 0 To 15
                SumA = A2(i) + SumA
                SumB = B2(i) + SumB
            Next

            If SumA / SumB < 0.000000001 Then Exit For

            Xas = Xas - SumA / SumB
            SumA = 0
            SumB = 0
        Next

        ' The final exponent leaves out A2(0), the log term, and uses the A2 values from the last
        ' pass.
        SumA = 0
        For i = 1 To 15
            SumA = A2(i) + SumA
        Next

        f = Math.Exp(SumA)

    End Function

    ''' <summary>
    ''' Humidity ratio from a relative-humidity fraction. WS is the saturated ratio including
    ''' enhancement, and RH is turned into a degree of saturation before it scales WS. At 20 °C with
    ''' RH 0.5, f 1.004, Ps 2339 and P 101325, WS ≈ 0.01476 and the result ≈ 0.00729. The
    ''' denominator P − f·Ps reaches zero when the enhanced saturation pressure equals P.
    ''' </summary>
    Public Function WfromRH(RH As Double, f As Double, Ps As Double, P As Double) As Double  ' given RH%, f (dimensionless), Ps(Pa), and P(Pa)
        'returns humidity ratio (#/#)

        Dim WS As Double
        Dim Wnow As Double


        '        get the moisture ration based on the relative humidity, enhancement
        '        factor, and saturation pressure

        WS = 0.622107 * f * Ps / (P - f * Ps)
        Wnow = (RH / (1 + (1 - RH) * WS / 0.622107)) * (WS)

        WfromRH = Wnow

    End Function

    ''' <summary>
    ''' Dew point from a saturation pressure and a relative-humidity fraction, with pvnow as the
    ''' vapour pressure. Below 273.15 K a rational fit in pvnow is used. Otherwise Beta comes from
    ''' the quadratic in A2, B2 and C2 on the fourth root of the pressure in MPa, and the
    ''' temperature in K is recovered from Beta.
    ''' </summary>
    Public Function DewPoint(TK As Double, Ps As Double, RH As Double, fdp As Double) As Double

        Dim pvnow As Double
        Dim Beta As Double
        Dim A2 As Double
        Dim B2 As Double
        Dim C2 As Double

        pvnow = Ps * RH
        If TK < 273.15 Then

            DewPoint = (218.5491001 + 18.87696976 * pvnow + 0.1267795603 * pvnow ^ 2 + 6.9301202 * 10 ^ -05 * pvnow ^ 3) / (1 + 0.07705667622 * pvnow + 0.000469277572200000 * pvnow ^ 2 + 0.0000002231164719 * pvnow ^ 3)

        Else

            A2 = (pvnow / (1 * 10 ^ 6)) ^ (1 / 2) - 17.0738469 * (pvnow / (1 * 10 ^ 6)) ^ (1 / 4) + 14.9151086
            B2 = 1167.05215 * (pvnow / (1 * 10 ^ 6)) ^ (1 / 2) + 12020.8247 * (pvnow / (1 * 10 ^ 6)) ^ (1 / 4) - 4823.26574
            C2 = -724213.167 * (pvnow / (1 * 10 ^ 6)) ^ (1 / 2) - 3232555.03 * (pvnow / (1 * 10 ^ 6)) ^ (1 / 4) + 405113.405
            Beta = (-2 * C2) / (B2 + (B2 ^ 2 - 4 * A2 * C2) ^ (1 / 2))

            DewPoint = (650.175348 + Beta - ((650.175348 + Beta) ^ 2 - 4 * (650.175348 * Beta - 0.238555576)) ^ (1 / 2)) / 2

        End If

    End Function

    ''' <summary>
    ''' The exact algebraic inverse of WfromRH for the same f, Ps and P. Wnow1 is the degree of
    ''' saturation W / WS, and RH = Wnow1 / (1 − (1 − Wnow1)·f·Ps / P). With the WfromRH example,
    ''' 0.00729 / 0.01476 ≈ 0.494, and the result returns to ≈ 0.5. The value is a fraction; callers
    ''' multiply it by 100.
    ''' </summary>
    Public Function RelativeHumidity(W As Double, f As Double, Ps As Double, P As Double) As Double

        ' given moisture ratio (#w/#da), f (dimensionless), Ps (Pa), and P(Pa)

        Dim WS As Double
        Dim Wnow As Double
        Dim Wnow1 As Double
        Dim Wnow2 As Double

        ' get the relative humdity based on the moisture ratio, pressure, and wet-bulb temperature
        WS = 0.622107 * f * Ps / (P - f * Ps)
        Wnow1 = W / WS
        RelativeHumidity = Wnow1 / (1 - (1 - Wnow1) * (f * Ps / P))

    End Function

    ''' <summary>
    ''' Enthalpy in kJ per kg of dry air, for TC in °C and W in kg/kg. It is 1.006 per degree for
    ''' dry air plus water vapour at 2501 latent and 1.805 per degree. At 20 °C and W 0.0073: 20.12
    ''' + 0.0073 × 2537.1 ≈ 38.64.
    ''' </summary>
    Public Function Enthalpy(TC As Double, W As Double) As Double  ' given TC and W return enthalpy
        Enthalpy = 1.006 * (TC) + W * (2501 + 1.805 * TC)
    End Function

    ''' <summary>
    ''' Finds the wet bulb in °C by bisection between −40 and 200. Each pass takes the midpoint and
    ''' finds the saturated humidity ratio there from Ps and an enhancement factor. It converts that
    ''' into the W this wet bulb implies at TC and keeps the half that brackets W. The span halves
    ''' each pass, so about 25 passes shrink the 240-degree span below 0.00001 degree.
    ''' </summary>
    Public Function Wetbulb(TC As Double, W As Double) As Double

        Dim Pres As Double
        Dim TWB As Double
        Dim HF As Double
        Dim WSTAR As Double

        If FlagStd = True Then

            Pres = 101325

        Else

            Pres = 101325 * ((1 - (2.255770 * (10 ^ -5)) * Elevation) ^ 5.2559)

        End If

        Dim TWBhi As Double
        Dim TWBLow As Double
        Dim pw1 As Double
        Dim pw2 As Double
        Dim i As Integer

        TWBLow = -40
        TWBhi = 200
        i = 0
        Do  'i<1000 Do


            TWB = ((TWBhi - TWBLow) / 2) + TWBLow
            pw1 = Ps(TWB + 273.15)
            ' The enhancement factor is evaluated at the dry-bulb TC with the trial saturation
            ' pressure, and any value below 1 is raised to 1.
            pw2 = f(TC, Pres, TC + 273.15, pw1)
            If pw2 < 1 Then pw2 = 1

            WSTAR = 0.622107 * (pw2) * pw1 / (Pres - pw2 * pw1)

            WSTAR = ((2501 - 2.381 * TWB) * WSTAR - 1.006 * (TC - TWB)) / (2501 + 1.805 * TC - 4.186 * TWB)

            ' A smaller implied W means the trial wet bulb is too low, so the lower bound moves up
            ' to it.
            If WSTAR < W Then
                TWBLow = TWB
            Else
                TWBhi = TWB
            End If
            ' Uses a relative tolerance of 0.00001. With W equal to zero the test can never pass,
            ' so the loop runs its full 1001 passes and returns the last midpoint.
            If ((Math.Abs(W - WSTAR) / W) < 0.00001) Then Exit Do
            i = i + 1
        Loop Until i > 1000


        Wetbulb = TWB

    End Function

    ''' <summary>
    ''' L is always 0, so this returns "0" &amp; "." &amp; "00", which is "0.00".
    ''' </summary>
    Function GetVersion() As String

        Dim L As Long
        Dim ver As String

        L = 0
        ver = CStr(CInt(L)) & "." & Format(L, "00")

        GetVersion = ver

    End Function


End Class
