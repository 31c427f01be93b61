' Keeps the inputs and results of one product selection as plain properties, builds a model code
' from the product, size, spacing and option properties, and supplies moist-air functions. Wetbulb
' bisects on temperature. At each trial it calls Ps for saturation pressure and f for a correction
' factor, and it takes the total pressure from FlagStd and Elevation. WfromRH and RelativeHumidity
' convert between relative humidity and humidity ratio from the same f, Ps and P values, and
' Enthalpy gives moist-air enthalpy. Calculs only sets the error properties. Apart from Wetbulb
' reading FlagStd and Elevation, the numeric functions use only their arguments and write no
' property.
Imports System.Runtime.InteropServices
Imports prjClsMilazo.Heatex

Public Class ClsMilazo
    'Create the  object as ClsConvertion
    Dim ClsConvert As clsConvertion = New clsConvertion
    Dim Errors(57) As String
    Dim varFlagStd As Boolean
    Dim varElevation As Double
    Dim varcfms As Double
    Dim varcfme As Double
    Dim varT1C As Double
    Dim varT3C As Double
    Dim varRH1 As Double
    Dim varRH3 As Double
    Dim varSP1 As Double
    Dim varSP3 As Double
    Dim varProduct As String
    Dim varspacing As Double
    Dim varsides As Double
    Dim varsidee As Double
    Dim varheight As Double
    Dim varBPos As Integer
    Dim varBWidth As Double
    Dim varHorizontal As Boolean
    Dim varCoating As Boolean
    Dim varLabseal As Boolean
    Dim varfvels As Double
    Dim varfvele As Double
    Dim varSEffec As Double
    Dim varLEffec As Double
    Dim varTEffec As Double
    Dim varT2C As Double
    Dim varT4C As Double
    Dim varRH2 As Double
    Dim varRH4 As Double
    Dim varE1 As Double
    Dim varE2 As Double
    Dim varE3 As Double
    Dim varE4 As Double
    Dim varCond As Double
    Dim varAPDs As Double
    Dim varAPDe As Double
    Dim varqS As Double
    Dim varqL As Double
    Dim varqT As Double
    Dim varWeight As Double
    Dim varFlagFrost As Boolean = False
    Dim varW1 As Double
    Dim varW2 As Double
    Dim varW3 As Double
    Dim varW4 As Double
    Dim varEATR As Double
    Dim varOACF As Double
    ''' <summary>
    ''' Err stays False and ErrMsg stays empty until Calculs or a caller sets them.
    ''' </summary>
    Dim varErr As Boolean = False
    Dim varErrMsg As String = ""
    Dim varModel As String = ""
    ''' <summary>
    ''' A field initializer computes this once per instance, when the object is constructed.
    ''' DLLVersion then returns the cached string without calling GetVersion again.
    ''' </summary>
    Dim VarDLLVersion As String = GetVersion()

    ''' <summary>
    ''' Each property in this class is a plain get or set over its backing field, with no validation
    ''' and no side effects. Setting an input recomputes nothing, so results change only when a
    ''' method assigns them.
    ''' </summary>
    Public Property Product() As String
        Get
            Return varProduct
        End Get
        Set(ByVal Value As String)
            varProduct = Value
        End Set
    End Property

    Public Property BWidth() As Double
        Get
            Return varBWidth
        End Get
        Set(ByVal Value As Double)
            varBWidth = Value
        End Set
    End Property

    Public Property BPos() As Integer
        Get
            Return varBPos
        End Get
        Set(ByVal Value As Integer)
            varBPos = Value
        End Set
    End Property

    Public ReadOnly Property DLLVersion() As String
        Get
            Return VarDLLVersion
        End Get
    End Property

    ''' <summary>
    ''' When this is True, Wetbulb uses the fixed pressure 101325 and ignores Elevation. When it is
    ''' False, Wetbulb derives the pressure from Elevation.
    ''' </summary>
    Public Property FlagStd() As Boolean
        Get
            Return varFlagStd
        End Get
        Set(ByVal Value As Boolean)
            varFlagStd = Value
        End Set
    End Property

    ''' <summary>
    ''' Only Wetbulb reads this value, and only when FlagStd is False.
    ''' </summary>
    Public Property Elevation() As Double
        Get
            Return varElevation
        End Get
        Set(ByVal Value As Double)
            varElevation = Value
        End Set
    End Property

    Public Property cfms() As Double

        Get
            Return varcfms
        End Get
        Set(ByVal Value As Double)
            varcfms = Value
        End Set
    End Property

    Public Property cfme() As Double

        Get
            Return varcfme
        End Get
        Set(ByVal Value As Double)
            varcfme = Value
        End Set
    End Property


    ''' <summary>
    ''' MakeModelNo compares this value, together with T3C, against 90 to choose the temperature
    ''' letter in the model code.
    ''' </summary>
    Public Property T1C() As Double

        Get
            Return varT1C
        End Get
        Set(ByVal Value As Double)
            varT1C = Value
        End Set
    End Property


    Public Property T3C() As Double

        Get
            Return varT3C
        End Get
        Set(ByVal Value As Double)
            varT3C = Value
        End Set
    End Property


    Public Property RH1() As Double
        Get
            Return varRH1
        End Get
        Set(ByVal Value As Double)
            varRH1 = Value
        End Set
    End Property


    Public Property RH3() As Double
        Get
            Return varRH3
        End Get
        Set(ByVal Value As Double)
            varRH3 = Value
        End Set
    End Property

    Public Property SP1() As Double
        Get
            Return varSP1
        End Get
        Set(ByVal Value As Double)
            varSP1 = Value
        End Set
    End Property
    Public Property SP3() As Double
        Get
            Return varSP3
        End Get
        Set(ByVal Value As Double)
            varSP3 = Value
        End Set
    End Property

    ''' <summary>
    ''' MakeModelNo matches spacing with exact Double equality against its table. A value such as
    ''' 2.5000001 therefore matches nothing and leaves the spacing letter of the model blank.
    ''' </summary>
    Public Property spacing() As Double
        Get
            Return varspacing
        End Get
        Set(ByVal Value As Double)
            varspacing = Value
        End Set
    End Property

    ''' <summary>
    ''' MakeModelNo divides sides by 10 for the size part of the model. The spacing table is keyed
    ''' only on the exact sides values 600, 700, 850, 1000, 1200, 1400, 1700 and 2000.
    ''' </summary>
    Public Property sides() As Double
        Get
            Return varsides
        End Get
        Set(ByVal Value As Double)
            varsides = Value
        End Set
    End Property

    Public Property sidee() As Double
        Get
            Return varsidee
        End Get
        Set(ByVal Value As Double)
            varsidee = Value
        End Set
    End Property

    ''' <summary>
    ''' MakeModelNo turns height into the last size field: it divides by 10, rounds to one decimal
    ''' and pads to three characters.
    ''' </summary>
    Public Property height() As Double
        Get
            Return varheight
        End Get
        Set(ByVal Value As Double)
            varheight = Value
        End Set
    End Property


    Public Property Labseal() As Boolean
        Get
            Return varLabseal
        End Get
        Set(ByVal Value As Boolean)
            varLabseal = Value
        End Set
    End Property

    Public Property Coating() As Boolean
        Get
            Return varCoating
        End Get
        Set(ByVal Value As Boolean)
            varCoating = Value
        End Set
    End Property

    Public Property Horizontal() As Boolean
        Get
            Return varHorizontal
        End Get
        Set(ByVal Value As Boolean)
            varHorizontal = Value
        End Set
    End Property

    Public Property fvels() As Double
        Get
            Return varfvels
        End Get
        Set(ByVal Value As Double)
            varfvels = Value
        End Set
    End Property


    Public Property fvele() As Double
        Get
            Return varfvele
        End Get
        Set(ByVal Value As Double)
            varfvele = Value
        End Set
    End Property


    Public Property SEffec() As Double
        Get
            Return varSEffec
        End Get
        Set(ByVal Value As Double)
            varSEffec = Value
        End Set
    End Property

    Public Property LEffec() As Double
        Get
            Return varLEffec
        End Get
        Set(ByVal Value As Double)
            varLEffec = Value
        End Set
    End Property

    Public Property TEffec() As Double
        Get
            Return varTEffec
        End Get
        Set(ByVal Value As Double)
            varTEffec = Value
        End Set
    End Property

    Public Property T2C() As Double
        Get
            Return varT2C
        End Get
        Set(ByVal Value As Double)
            varT2C = Value
        End Set
    End Property

    Public Property T4C() As Double
        Get
            Return varT4C
        End Get
        Set(ByVal Value As Double)
            varT4C = Value
        End Set
    End Property

    Public Property RH2() As Double
        Get
            Return varRH2
        End Get
        Set(ByVal Value As Double)
            varRH2 = Value
        End Set
    End Property

    Public Property RH4() As Double
        Get
            Return varRH4
        End Get
        Set(ByVal Value As Double)
            varRH4 = Value
        End Set
    End Property

    Public Property E1() As Double
        Get
            Return varE1
        End Get
        Set(ByVal Value As Double)
            varE1 = Value
        End Set
    End Property

    Public Property E2() As Double
        Get
            Return varE2
        End Get
        Set(ByVal Value As Double)
            varE2 = Value
        End Set
    End Property

    Public Property E3() As Double
        Get
            Return varE3
        End Get
        Set(ByVal Value As Double)
            varE3 = Value
        End Set
    End Property

    Public Property E4() As Double
        Get
            Return varE4
        End Get
        Set(ByVal Value As Double)
            varE4 = Value
        End Set
    End Property

    Public Property Cond() As Double
        Get
            Return varCond
        End Get
        Set(ByVal Value As Double)
            varCond = Value
        End Set
    End Property

    Public Property APDs() As Double
        Get
            Return varAPDs
        End Get
        Set(ByVal Value As Double)
            varAPDs = Value
        End Set
    End Property

    Public Property APDe() As Double
        Get
            Return varAPDe
        End Get
        Set(ByVal Value As Double)
            varAPDe = Value
        End Set
    End Property

    Public Property qS() As Double
        Get
            Return varqS
        End Get
        Set(ByVal Value As Double)
            varqS = Value
        End Set
    End Property

    Public Property qL() As Double
        Get
            Return varqL
        End Get
        Set(ByVal Value As Double)
            varqL = Value
        End Set
    End Property
    Public Property qT() As Double
        Get
            Return varqT
        End Get
        Set(ByVal Value As Double)
            varqT = Value
        End Set
    End Property

    Public Property EATR() As Double
        Get
            Return varEATR
        End Get
        Set(ByVal Value As Double)
            varEATR = Value
        End Set
    End Property

    Public Property OACF() As Double
        Get
            Return varOACF
        End Get
        Set(ByVal Value As Double)
            varOACF = Value
        End Set
    End Property

    Public Property Weight() As Double
        Get
            Return varWeight
        End Get
        Set(ByVal Value As Double)
            varWeight = Value
        End Set
    End Property

    Public Property FlagFrost() As Boolean
        Get
            Return varFlagFrost
        End Get
        Set(ByVal Value As Boolean)
            varFlagFrost = Value
        End Set
    End Property

    ''' <summary>
    ''' After Calculs runs, Err is always True, so callers cannot treat it as a sign that results
    ''' exist.
    ''' </summary>
    Public Property Err() As Boolean
        Get
            Return varErr
        End Get
        Set(ByVal Value As Boolean)
            varErr = Value
        End Set
    End Property

    Public Property ErrMsg() As String
        Get
            Return varErrMsg
        End Get
        Set(ByVal Value As String)
            varErrMsg = Value
        End Set
    End Property

    Public Property W1() As Double
        Get
            Return varW1
        End Get
        Set(ByVal Value As Double)
            varW1 = Value
        End Set
    End Property

    Public Property W2() As Double
        Get
            Return varW2
        End Get
        Set(ByVal Value As Double)
            varW2 = Value
        End Set
    End Property

    Public Property W3() As Double
        Get
            Return varW3
        End Get
        Set(ByVal Value As Double)
            varW3 = Value
        End Set
    End Property

    Public Property W4() As Double
        Get
            Return varW4
        End Get
        Set(ByVal Value As Double)
            varW4 = Value
        End Set
    End Property

    ''' <summary>
    ''' MakeModelNo overwrites this property as its last step. An exception inside that method
    ''' leaves the previous value in place.
    ''' </summary>
    Public Property Model() As String
        Get
            Return varModel
        End Get
        Set(ByVal Value As String)
            varModel = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds Model from these parts in order: product, material letter, size over spacing letter,
    ''' height, optional "-L", optional cabinet part, and optional "-4P". For example, Product "S",
    ''' Coating False, T1C 20, T3C 30, sides 600, spacing 2.5, height 1200, Horizontal False, BPos
    ''' 1, BWidth 300 and Labseal True give "SV-60/D-120-BS30-4P". Any exception is swallowed.
    ''' </summary>
    Private Sub MakeModelNo()
        Try
            Dim Bpos As String = ""
            Dim CoatingStr As String = ""
            Dim Sides1 As String = ""
            Dim Spacing1 As String = ""

            ' IIf evaluates both branches and returns Object, so CType converts the result to
            ' String. The letter is "T" if either temperature is over 90: T1C 95 with T3C 20 still
            ' gives "T".
            CoatingStr = CType(IIf(Me.T1C > 90 Or Me.T3C > 90, "T", "V"), String)
            ' Coating overrides the temperature choice, so "G" appears whatever T1C and T3C are.
            If Me.Coating = True Then
                CoatingStr = "G"
            End If
            ' Sizes below 100 get a leading zero. For example, sides 85 gives "0" followed by 8.5
            ' as text, while sides 600 gives "60".
            If Me.sides < 100 Then
                Sides1 = "0" & CStr(Me.sides / 10)
            Else
                Sides1 = CStr(Me.sides / 10)
            End If
            ' The letter depends on the product, then on sides, then on the exact spacing. The
            ' same letter means different spacings at different sizes; for example, "R" is 3.0 at
            ' 600 but 2.5 at 1000. A combination that is not listed, or a product other than "S"
            ' or "F", leaves Spacing1 empty.
            Select Case Me.Product

                Case "S"
                    Select Case Me.sides
                        Case 600
                            Select Case Me.spacing
                                Case 2.0
                                    Spacing1 = "C"
                                Case 2.5
                                    Spacing1 = "D"
                                Case 3.0
                                    Spacing1 = "R"
                                Case 4.15
                                    Spacing1 = "X"
                                Case 4.65
                                    Spacing1 = "L"
                                Case 6.3
                                    Spacing1 = "W"
                            End Select
                        Case 700
                            Select Case Me.spacing
                                Case 2.0
                                    Spacing1 = "C"
                                Case 3.15
                                    Spacing1 = "R"
                                Case 4.3
                                    Spacing1 = "X"
                                Case 5.3
                                    Spacing1 = "L"
                                Case 6.3
                                    Spacing1 = "W"
                            End Select
                        Case 850
                            Select Case Me.spacing
                                Case 2.0
                                    Spacing1 = "C"
                                Case 2.95
                                    Spacing1 = "D"
                                Case 3.9
                                    Spacing1 = "R"
                                Case 5.1
                                    Spacing1 = "X"
                                Case 6.3
                                    Spacing1 = "L"
                            End Select
                        Case 1000
                            Select Case Me.spacing
                                Case 2.5
                                    Spacing1 = "R"
                                Case 4.4
                                    Spacing1 = "X"
                                Case 6.3
                                    Spacing1 = "L"
                            End Select
                        Case 1200
                            Select Case Me.spacing
                                Case 3.0
                                    Spacing1 = "R"
                                Case 4.65
                                    Spacing1 = "X"
                                Case 6.3
                                    Spacing1 = "L"
                            End Select
                        Case 1400
                            Select Case Me.spacing
                                Case 3.15
                                    Spacing1 = "R"
                                Case 4.3
                                    Spacing1 = "X"
                                Case 6.3
                                    Spacing1 = "W"
                            End Select
                        Case 1700
                            Select Case Me.spacing
                                Case 2.0
                                    Spacing1 = "C"
                                Case 2.95
                                    Spacing1 = "D"
                                Case 3.9
                                    Spacing1 = "R"
                                Case 5.1
                                    Spacing1 = "X"
                                Case 6.3
                                    Spacing1 = "L"
                            End Select
                        Case 2000
                            Select Case Me.spacing
                                Case 2.5
                                    Spacing1 = "R"
                                Case 4.4
                                    Spacing1 = "X"
                                Case 6.3
                                    Spacing1 = "L"
                            End Select
                    End Select
                ' Product "F" has entries only for spacing 7.19, at sides 1000 and 2000.
                Case "F"
                    Select Case Me.sides
                        Case 1000
                            Select Case Me.spacing
                                Case 7.19
                                    Spacing1 = "W"
                            End Select
                        Case 2000
                            Select Case Me.spacing
                                Case 7.19
                                    Spacing1 = "R"
                            End Select
                    End Select
            End Select

            'Handle the cabinet designation
            Select Case Me.BPos
                ' Only BPos 1 and 2 get a letter prefix. Any other value leaves Bpos as the empty
                ' string.
                Case 1
                    Bpos = "-BS"
                Case 2
                    Bpos = "-BM"
            End Select


            ' Every BPos of 1 or more appends the width. BPos 3 or higher therefore adds the bare
            ' width digits without a "-B" prefix, and BPos 0 or below adds nothing.
            If Me.BPos >= 1 Then

                ' Width is shown in tenths and rounded to one decimal, so BWidth 300 gives "30"
                ' and BWidth 305 gives "30.5".
                Bpos = Bpos & CStr(Math.Round(Me.BWidth / 10, 1))
            End If

            'compose the model
            Model = Product & CoatingStr & "-" & Sides1 & "/" & Spacing1 & "-" & Replace(Math.Round(Me.height / 10, 1).ToString.PadLeft(3, "0"c), ",", ".") & IIf(Me.Horizontal, "-L", "") & Bpos & IIf(Me.Labseal, "-4P", "")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Performs no calculation. It always marks the object as failed with the message "Not
    ''' Available" and leaves all result properties unchanged.
    ''' </summary>
    Public Sub Calculs()
        ErrMsg = "Not Available"
        Err = True
    End Sub

    ''' <summary>
    ''' Finds by bisection the wet-bulb temperature whose saturation humidity ratio balances the
    ''' given dry-bulb TC and humidity ratio W. If an exception interrupts the search before the
    ''' final assignment, the function returns 0.
    ''' </summary>
    Public Function Wetbulb(ByVal TC As Double, ByVal W As Double) As Double
        Try

            Dim Ws As Double
            Dim Tlo As Double
            Dim Thi As Double
            Dim Tmid As Double
            Dim pvss As Double
            Dim phi As Double
            Dim iter As Double
            Dim TempW As Double
            Dim P As Double

            ' The pressure P feeds both the correction factor and the saturation humidity ratio,
            ' so a wrong Elevation shifts every trial.
            If FlagStd = True Then
                P = 101325

            Else
                ' This is a power-law altitude reduction. For example, Elevation 1000 gives 101325
                ' × 0.97744^5.2559, which is about 89,900.
                P = 101325 * (1 - (2.2557700000000003E-05 * Elevation)) ^ (5.2559)

            End If

            ' The search bracket is -40 to 200. The first midpoint is (200 - (-40)) / 2 + (-40) =
            ' 80, and the next is either 140 or 20.
            Tlo = -40.0
            Thi = 200.0
            iter = 0

            Do
                Tmid = ((Thi - Tlo) / 2.0) + Tlo
                pvss = Ps(Tmid + 273.15)
                ' The correction factor is evaluated at the dry-bulb TC, while pvss comes from the
                ' trial temperature Tmid.
                phi = f(TC, P, TC + 273.15, pvss)

                ' The factor is held at no less than 1, so it can raise the saturation humidity
                ' ratio but never lower it.
                If (phi < 1) Then
                    phi = 1
                End If

                ' This is the saturation humidity ratio at the trial temperature, built from the
                ' corrected vapour pressure and the total pressure P.
                Ws = 0.622107 * phi * pvss / (P - phi * pvss)
                ' This is the humidity ratio that air at dry bulb TC would need in order to have
                ' wet bulb Tmid. It grows with Tmid, which is what makes the bisection valid.
                TempW = ((2501 - 2.381 * Tmid) * Ws - 1.006 * (TC - Tmid)) / (2501 + 1.805 * TC - 4.186 * Tmid)

                ' A result below the target means the true wet bulb is warmer, so the lower bound
                ' moves up; otherwise the upper bound moves down.
                If (TempW < W) Then
                    Tlo = Tmid
                Else
                    Thi = Tmid
                End If

                ' The stop rule is relative: for W = 0.01 it stops once the difference is below
                ' 1e-7. W = 0 divides by zero and yields NaN or Infinity, which never passes the
                ' test, so the loop runs to its limit.
                If (Math.Abs(W - TempW) / W < 0.00001) Then
                    Exit Do
                End If

                ' The loop runs at most 1001 passes. If it never converges, the last midpoint is
                ' returned anyway.
                iter = iter + 1

            Loop While iter <= 1000

            Wetbulb = Tmid

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns saturation vapour pressure for an absolute temperature TK, in the units that Wetbulb
    ''' combines with P. It uses two formulas split at 273.15.
    ''' </summary>
    Public Function Ps(ByVal TK As Double) As Double
        Try
            Dim x As Double
            Dim a As Double
            Dim b As Double
            Dim c As Double

            ' The test is strict, so 273.15 itself takes the upper formula. Below that point a
            ' degree-5 polynomial in TK is used.
            If TK < 273.15 Then
                Ps = -1922159.5948 + 40288.865238 * TK - 338.50127537 * TK ^ 2 + 1.425383278154 * TK ^ 3 - 0.0030089728993999997 * TK ^ 4 + _
                           2.5482607834999997E-06 * TK ^ 5
            Else

                ' TK / 1 leaves TK unchanged. x is TK shifted by a small correction term, and x
                ' feeds the quadratic coefficients a, b and c.
                x = TK / 1 - 0.23855557567849 / (TK / 1 - 650.17534844798)
                a = x ^ 2 + 1167.0521452767 * x - 724213.16703206
                b = -17.073846940092 * x ^ 2 + 12020.82470247 * x - 3232555.0322333
                c = 14.91510861353 * x ^ 2 - 4823.2657361591 * x + 405113.40542057

                ' The root of the quadratic is taken in the form 2c / (-b + sqrt(b² - 4ac)), then
                ' raised to the fourth power and scaled by 10^6. A negative discriminant gives NaN
                ' rather than an exception.
                Ps = 10 ^ 6 * (2 * c / (-b + (b ^ 2 - 4 * a * c) ^ 0.5)) ^ 4
            End If

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Computes a correction factor from TC, pressure P, TK and saturation pressure Ps. It first
    ''' builds temperature-only coefficients, then solves for reste by Newton steps, and finally
    ''' returns the exponential of a sum of terms. Wetbulb passes TK as TC + 273.15.
    ''' </summary>
    Public Function f(ByVal TC As Double, ByVal P As Double, ByVal TK As Double, ByVal Ps As Double) As Double
        Try
            Dim Z1 As Double
            Dim Z2 As Double
            Dim h As Double
            Dim C As Double
            Dim pk As Double
            Dim Vk As Double
            Dim hk2 As Double
            Dim W_Az As Double
            Dim W_Ld As Double
            Dim Brc As Double
            Dim reste As Double
            Dim A(33, 2) As Double
            Dim W_E(15) As Double
            Dim W_L(15) As Double

            Dim i As Integer
            Dim j As Integer
            Dim pk2 As Double
            Dim pk3 As Double
            Dim A3 As Double
            Dim A7 As Double
            Dim A11 As Double
            Dim A13 As Double


            ' At 180 or above, C is 0, which removes C from the W_E(1) term.
            If TC >= 180 Then
                C = 0
            Else
                C = 0.001 * ((0.0007120189263000001 + 5.200072758E-06 * TC) / (1 + 0.01093290154 * TC - 3.305044473E-05 * TC ^ 2)) ^ 2
            End If

            ' Z1 is 1000 divided by absolute temperature. For example, TC 25 gives about 3.354.
            Z1 = 1000 / (TC + 273.15)

            pk = Math.Exp(-19.786773 + 23.393048 * Z1 - 9.8984983 * Z1 ^ 2 + 2.2363172 * Z1 ^ 3 - 0.29618434 * Z1 ^ 4 + 0.017084932 * _
                      Z1 ^ 5)


            Vk = -288743.088 + 111167.594 * Z1 + 491323.518 / Z1 - 27988.2964 * Z1 ^ 2 - 529382.752 / Z1 ^ 2 + 4444.4453 * Z1 ^ 3 + _
                      328398.259 / Z1 ^ 3 - 404.94098 * Z1 ^ 4 - 89505.6879 / Z1 ^ 4 + 16.1931127 * Z1 ^ 5

            ' hk2 mixes pk and Vk with weights 0.22 and 0.78, which add up to 1.
            hk2 = 0.22 / pk + 0.78 / Vk

            Z2 = 0.0001 * hk2 / 101325

            ' Each of the 34 rows holds three values. Column 0 is the exponent on the pressure
            ' term (7.1 - P/16530000), column 1 is the exponent on (1386/TK - 1.222), and column 2
            ' is the coefficient. The loop below reads the rows in that layout.
            A(0, 0) = 0
            A(0, 1) = -2
            A(0, 2) = 0.14632971213167

            A(1, 0) = 0
            A(1, 1) = -1
            A(1, 2) = -0.84548187169114

            A(2, 0) = 0
            A(2, 1) = 0
            A(2, 2) = -3.7563603672040005

            A(3, 0) = 0
            A(3, 1) = 1
            A(3, 2) = 3.3855169168385

            A(4, 0) = 0
            A(4, 1) = 2
            A(4, 2) = -0.95791963387872

            A(5, 0) = 0
            A(5, 1) = 3
            A(5, 2) = 0.15772038513228
            A(6, 0) = 0
            A(6, 1) = 4
            A(6, 2) = -0.016616417199501
            A(7, 0) = 0
            A(7, 1) = 5
            A(7, 2) = 0.00081214629983568
            A(8, 0) = 1
            A(8, 1) = -9
            A(8, 2) = 0.00028319080123804
            A(9, 0) = 1
            A(9, 1) = -7
            A(9, 2) = -0.00060706301565874
            A(10, 0) = 1
            A(10, 1) = -1
            A(10, 2) = -0.018990068218419004
            A(11, 0) = 1
            A(11, 1) = 0
            A(11, 2) = -0.032529748770505004
            A(12, 0) = 1
            A(12, 1) = 1
            A(12, 2) = -0.021841717175414
            A(13, 0) = 1
            A(13, 1) = 3
            A(13, 2) = -5.283835796993001E-05
            A(14, 0) = 2
            A(14, 1) = -3
            A(14, 2) = -0.00047184321073267
            A(15, 0) = 2
            A(15, 1) = 0
            A(15, 2) = -0.00030001780793026
            A(16, 0) = 2
            A(16, 1) = 1
            A(16, 2) = 4.7661393906987E-05
            A(17, 0) = 2
            A(17, 1) = 3
            A(17, 2) = -4.4141845330846005E-06
            A(18, 0) = 2
            A(18, 1) = 17
            A(18, 2) = -7.2694996297594E-16
            A(19, 0) = 3
            A(19, 1) = -4
            A(19, 2) = -3.1679644845054E-05
            A(20, 0) = 3
            A(20, 1) = 0
            A(20, 2) = -2.8270797985312004E-06
            A(21, 0) = 3
            A(21, 1) = 6
            A(21, 2) = -8.5205128120103E-10
            A(22, 0) = 4
            A(22, 1) = -5
            A(22, 2) = -2.2425281908000003E-06
            A(23, 0) = 4
            A(23, 1) = -2
            A(23, 2) = -6.517122289560099E-07
            A(24, 0) = 4
            A(24, 1) = 10
            A(24, 2) = -1.4341729937924E-13
            A(25, 0) = 5
            A(25, 1) = -8
            A(25, 2) = -4.0516996860117E-07
            A(26, 0) = 8
            A(26, 1) = -11
            A(26, 2) = -1.2734301741641E-09
            A(27, 0) = 8
            A(27, 1) = -6
            A(27, 2) = -1.7424871230634003E-10
            A(28, 0) = 21
            A(28, 1) = -29
            A(28, 2) = -6.876213129553101E-19
            A(29, 0) = 23
            A(29, 1) = -31
            A(29, 2) = 1.4478307828521E-20
            A(30, 0) = 29
            A(30, 1) = -38
            A(30, 2) = 2.6335781662795E-23
            A(31, 0) = 30
            A(31, 1) = -39
            A(31, 2) = -1.1947622640071E-23
            A(32, 0) = 31
            A(32, 1) = -40
            A(32, 2) = 1.8228094581404E-24
            A(33, 0) = 32
            A(33, 1) = -41
            A(33, 2) = -9.3537087292458E-26


            ' Brc starts at 0 because VB initialises numeric locals. Each row adds its coefficient
            ' times its column-0 exponent, so rows whose exponent is 0 (rows 0 to 7) contribute
            ' nothing.
            For i = 0 To 33
                Brc = -(461.526 * TK / 16530000.0) * A(i, 2) * A(i, 0) * (7.1 - P / 16530000.0) ^ (A(i, 0) - 1) * (1386 / TK - 1.222) ^ A(i, 1) + Brc
            Next

            ' The sum is scaled by 18.01528 before it is used in W_E(1).
            Brc = Brc * 18.01528


            ' pk2, pk3, h, A3, A7, A11 and A13 depend only on TK, so they are computed once,
            ' outside the Newton loop.
            pk2 = 31.831763 - 719.51195 / TK - 6538137 / TK ^ 2 + 1592982800 / TK ^ 3 - 255888420000.0 / TK ^ 4 + 22300382000000.0 / TK ^ 5 - _
                      8.279346500000001E+14 / TK ^ 6

            pk3 = 1297.5378 + 46021.328 / TK + 40813154 / TK ^ 2 - 3202391000.0 / TK ^ 3 + 229647850000.0 / TK ^ 4 - 5368346700000.0 / TK ^ 5 - _
                      211839150000000.0 / TK ^ 6

            h = -4965.8164 + 18191886 / TK - 29201399505.8 / TK ^ 2 + 27032989000000.0 / TK ^ 3 - 1.6045262E+16 / TK ^ 4 + _
                      6.3750397E+18 / TK ^ 5 - 1.7206027E+21 / TK ^ 6 + 3.1222306000000004E+23 / TK ^ 7 - 3.6643847E+25 / TK ^ 8 + _
                      2.5256562E+27 / TK ^ 9 - 7.929348E+28 / TK ^ 10

            A11 = -10 ^ 6 * Math.Exp(-6.566276606 + 0.3894679516 * TK - 0.0034281020537 * TK ^ 2 + 1.333924918E-05 * TK ^ 3 - _
                 2.726404078E-08 * TK ^ 4 + 2.839369136E-11 * TK ^ 5 - 1.18911433E-14 * TK ^ 6)

            A3 = 32.366097 - 14113.8 / TK - 1244535 / TK ^ 2 - 2348789000.0 / TK ^ 4

            A7 = 482.737 + 105678 / TK - 65639400 / TK ^ 2 + 29444200000.0 / TK ^ 3 - 3193170000000.0 / TK ^ 4
            A13 = -1000000.0 * Math.Exp(-10.72887 + 3478.04 / TK - 383383 / TK ^ 2 + 33406000 / TK ^ 3)

            ' reste starts just below 1. At this start, P(1 - reste) is a tiny pressure; with P =
            ' 101325 it is 0.00101325.
            reste = 0.99999999

            ' W_E holds the terms of the equation being solved, and W_L holds matching slope
            ' terms. For example, W_L(0) = 1/(1 - reste) is the slope of W_E(0), and W_L(1) = 0
            ' because W_E(1) does not contain reste.
            For j = 0 To 100
                ' The argument P(1 - reste)/Ps must stay positive. If reste reaches 1 or more,
                ' this logarithm gives infinity or NaN.
                W_E(0) = -Math.Log((P - reste * P) / Ps)

                W_E(1) = ((1 + C * Ps) * (P - Ps) - C * (P ^ 2 - Ps ^ 2) / 2) / _
                (8314.4 * TK) * Brc

                W_E(2) = Math.Log(1 - Z2 * reste * P)

                W_E(3) = (reste ^ 2) * P / (8314.4 * TK) * pk2 / 1000

                W_E(4) = -(2 * (reste ^ 2) * P / (8314.4 * TK)) * A3 / 1000

                W_E(5) = -((P - Ps - (reste ^ 2) * P) / (8314.4 * TK)) * h / 1000

                W_E(6) = (reste ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2 * pk3 / 1000000.0

                W_E(7) = 3 * (reste ^ 2) * (1 - 2 * reste) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * A7 / 1000000.0

                W_E(8) = -(3 * (reste ^ 2) * (1 - reste) * P ^ 2 / (8314.4 * TK) ^ 2) * A13 / 1000000.0

                W_E(9) = -(((1 + 2 * reste) * (1 - reste) ^ 2 * P ^ 2 - Ps ^ 2) / (2 * (8314.4 * TK) ^ 2)) * A11 / 1000000.0

                W_E(10) = -((reste ^ 2) * (1 - 3 * reste) * (1 - reste) * P ^ 2 / (8314.4 * TK) ^ 2) * pk2 * h / 1000000.0

                W_E(11) = -(2 * (reste ^ 3) * (2 - 3 * reste) * P ^ 2 / (8314.4 * TK) ^ 2) * pk2 * A3 / 1000000.0

                W_E(12) = 6 * (reste ^ 2) * (1 - reste) ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * h * A3 / 1000000.0

                W_E(13) = -(3 * (reste ^ 4) * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * pk2 ^ 2 / 1000000.0

                W_E(14) = -(2 * (reste ^ 2) * (1 - reste) * (1 - 3 * reste) * P ^ 2 / (8314.4 * TK) ^ 2) * A3 ^ 2 / 1000000.0

                W_E(15) = -((Ps ^ 2 - (1 + 3 * reste) * (1 - reste) ^ 3 * P ^ 2) / (2 * (8314.4 * TK) ^ 2)) * h ^ 2 / 1000000.0

                W_L(0) = P / Ps / ((P - reste * P) / Ps)

                W_L(1) = 0

                W_L(2) = -(Z2 * P) / (1 - Z2 * reste * P)

                W_L(3) = 2 * reste * P / (8314.4 * TK) * pk2 / 1000

                W_L(4) = -(4 * reste * P / (8314.4 * TK)) * A3 / 1000

                W_L(5) = 2 * reste * P / (8314.4 * TK) ^ 2 * h / 1000

                W_L(6) = 3 * reste ^ 2 * P ^ 2 / (8314.4 * TK) ^ 2 * pk3 / 1000000.0

                W_L(7) = (6 * reste - 18 * reste ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * A7 / 1000000.0

                W_L(8) = -((6 * reste - 9 * reste ^ 2) * P ^ 2 / (8314.4 * TK) ^ 2) * A13 / 1000000.0

                W_L(9) = -((6 * reste + 6 * reste ^ 2) * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * A11 / 1000000.0

                W_L(10) = -((2 * reste - 12 * reste ^ 2 + 12 * reste ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * pk2 * h / 1000000.0

                W_L(11) = -((12 * reste ^ 2 - 24 * reste ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * pk2 * A3 / 1000000.0

                W_L(12) = (12 * reste - 36 * reste ^ 2 + 24 * reste ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2 * h * A3 / 1000000.0

                W_L(13) = -(12 * reste ^ 3 * P ^ 2 / (2 * (8314.4 * TK) ^ 2)) * pk2 ^ 2 / 1000000.0

                W_L(14) = -((4 * reste - 24 * reste ^ 2 + 24 * reste ^ 3) * P ^ 2 / (8314.4 * TK) ^ 2) * A3 ^ 2 / 1000000.0

                W_L(15) = (-1 - 18 * reste + 24 * reste ^ 2 - 12 * reste ^ 3) * P ^ 2 / (2 * (8314.4 * TK) ^ 2) * h ^ 2 / 1000000.0

                ' W_Az and W_Ld build up here. On the first pass they start at 0 from default
                ' initialisation, and on later passes they start at 0 from the reset at the end of
                ' the loop.
                For i = 0 To 15

                    W_Az = W_E(i) + W_Az
                    W_Ld = W_L(i) + W_Ld

                Next

                'repeated until the correction is below 0.000000001
                If W_Az / W_Ld < 0.000000001 Then
                    Exit For
                End If

                ' This is the Newton update: reste decreases by the function sum divided by the
                ' slope sum.
                reste = reste - W_Az / W_Ld

                ' Both sums are cleared because the inner loop adds onto them. Without the reset,
                ' each pass would include the previous pass's totals.
                W_Az = 0
                W_Ld = 0
            Next
            ' After the loop, W_Az still holds the last full sum including W_E(0), so it is
            ' cleared before the final sum.
            W_Az = 0

            ' The final value leaves out W_E(0) and uses the terms W_E(1) to W_E(15) from the last
            ' pass. When the loop exits on its limit, those terms belong to the reste value before
            ' the last update.
            For i = 1 To 15

                W_Az = W_E(i) + W_Az

            Next

            ' If the terms sum to 0, the factor is 1.
            W_Az = Math.Exp(W_Az)

            f = W_Az

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Formats a version string as the first number, a dot, and the second number padded to two
    ''' digits. For example, 1 and 5 give "1.05".
    ''' </summary>
    Private Function GetVersion() As String

        Dim FirstVersion As Short, SecondVersion As Short

        Return String.Format("{0}.{1:00}", FirstVersion, SecondVersion)

    End Function
    ''' <summary>
    ''' Returns 1.006·TC + W·(2501 + 1.805·TC). For TC 20 and W 0.01 this is 20.12 + 25.371 =
    ''' 45.491.
    ''' </summary>
    Public Function Enthalpy(ByVal TC As Double, ByVal W As Double) As Double
        Enthalpy = 1.006 * TC + W * (2501 + 1.805 * TC)
    End Function
    ''' <summary>
    ''' Converts a relative humidity given as a fraction from 0 to 1 into a humidity ratio, using
    ''' the corrected saturation humidity ratio. RelativeHumidity performs the exact inverse. On an
    ''' exception the function returns 0.
    ''' </summary>
    Private Function WfromRH(ByVal RH As Double, ByVal f As Double, ByVal Ps As Double, ByVal P As Double) As Double
        'In : RH
        'out : W
        Try
            Dim pss As Double
            Dim x1 As Double
            ' pss is the saturation humidity ratio for the given f, Ps and P. The same expression
            ' appears in RelativeHumidity and Wetbulb.
            pss = 0.622107 * f * Ps / (P - f * Ps)
            ' RH 1 returns pss and RH 0 returns 0. For example, RH 0.5 with pss 0.02 gives 0.5 /
            ' 1.01607 × 0.02, which is about 0.009842.
            x1 = RH / (1 + (1 - RH) * pss / 0.622107) * pss
            Return x1
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Recovers a relative humidity fraction from humidity ratio W, using the same pss as WfromRH.
    ''' Passing WfromRH's output back in returns the original RH. On an exception the function
    ''' returns 0.
    ''' </summary>
    Private Function RelativeHumidity(ByVal W As Double, ByVal f As Double, ByVal Ps As Double, ByVal P As Double) As Double
        'In : W in kg/kg
        'out : RH
        Try
            Dim pss As Double
            Dim B As Double
            pss = 0.622107 * f * Ps / (P - f * Ps)
            ' B is W as a fraction of saturation: W = pss gives B = 1, and W = 0 gives 0.
            B = W / pss
            ' This inverts WfromRH, with r = f·Ps/P. WfromRH gives B = RH(1 - r)/(1 - RH·r), and
            ' solving that for RH gives B/(1 - (1 - B)·r). B = 1 therefore returns exactly 1.
            RelativeHumidity = B / (1 - (1 - B) * (f * Ps / P))
        Catch ex As Exception
        End Try
    End Function

End Class
