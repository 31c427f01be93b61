' Computes quoted prices for several product lines from dimensions and options and returns them as
' Doubles, with 999999 marking a unit that cannot be priced. subPrixWheel reads a price list by
' diameter, subPrixMilazo and subPrixThermo add up part, material and labour terms taken from
' lookup tables, and subPrixIPE6 evaluates a quadratic per width. Every price method reads the
' Escompte and ExchangeRate properties, so callers set both first. Each method also compares
' VeriCode with one fixed literal: a match applies the markup factor, and anything else gives
' factor 1, 0 or 999999999, depending on the method. The tables are class fields that private Fill
' helpers rewrite just before each read, and several helpers share the same three coefficient
' tables, so the order of fills and reads inside a method matters and two calls on one instance
' running at once would overwrite each other's data. Option Compare Text makes the = string tests,
' including the VeriCode match, ignore case.
Option Compare Text

Public Class ClsPrice


    Dim CorFinG(3), CorCoatingG(3), CorCondG(3) As Double
    ''' <summary>
    ''' CorWeight is indexed (FA, Row). FA 0 to 3 comes from fpi 5, 7, 9 or 11 in subPrixThermo, and
    ''' InitFacteurs fills Row 2 to 8. Columns 0 and 1 stay 0, so a one-row unit gets PA 0. A Row
    ''' above 8 raises an index error, which subPrixThermo returns as 999999.
    ''' </summary>
    Dim CorWeight(3, 8) As Double

    Const HotGluePrice = 6.9736
    Const ColdGluePrice = 49.2518
    ''' <summary>
    ''' This hourly rate is multiplied by HSSTime in subPrixMilazo, and wide units get two more
    ''' hours of it.
    ''' </summary>
    Const LaborRateBR = 156.15

    ''' <summary>
    ''' SuggArray holds per-tube values indexed (ComputedLength, tube count) for the WT term of
    ''' subPrixThermo. FillArray1 (U-shaped) writes lengths 0 to 50 and counts 0 to 200, while
    ''' FillArray2 (straight) writes counts up to 252. The table is never cleared, so after a
    ''' straight call, counts 201 to 252 still hold straight values during a U-shaped call, and
    ''' lengths above 50 read 0.
    ''' </summary>
    Dim SuggArray(190, 260) As Double
    ''' <summary>
    ''' These three tables hold the coefficients of D * x^2 + M * x + B, indexed (tube column 8, 16,
    ''' 24 or 32, row). Every FillArrayKit*, FillArrayHeresite* and FillArrayHT* helper writes into
    ''' the same three tables. subPrixThermo must therefore read each result before it calls the
    ''' next fill, and a cell that a fill does not list keeps the last value any fill put there.
    ''' </summary>
    Dim SuggArrayD(35, 10), SuggArrayM(35, 10), SuggArrayB(35, 10) As Double
    ''' <summary>
    ''' These tables are indexed (fin spacing in hundredths of a millimetre, width in
    ''' millimetres), for example (295, 850) for 2.95 mm at 850 mm. Only the pairs
    ''' FillArrayMilazo lists hold data, and every other pair reads zeros. A spacing above 6.40
    ''' mm or a width above 2000 mm raises an error, which subPrixMilazo returns as 999999.
    ''' </summary>
    Dim SuggArrayHM(640, 2000), SuggArrayHML(640, 2000), SuggArrayLPS(640, 2000), SuggArrayPPC(640, 2000), SuggArrayPP(640, 2000), SuggArrayPC(640, 2000), SuggArrayPCC(640, 2000), SuggArrayPPS(640, 2000), SuggArrayPPSC(640, 2000),
        SuggArrayPPBC(640, 2000), SuggArrayPPBCC(640, 2000), SuggArrayPPBH(640, 2000), SuggArrayPPBHC(640, 2000), SuggArrayTPS(640, 2000), SuggArrayTA(640, 2000), SuggArrayTM(640, 2000), SuggArrayTB(640, 2000), SuggArrayRatio(640, 2000), SuggArrayAlum(50, 1), SuggArrayAlP(50, 1), SuggArrayPaP(50, 1), SuggArrayCoP(50, 1), SuggArraySP(50, 1) As Double

    Dim varExchangeRate As Double
    Dim varEscompte As Double

    ''' <summary>
    ''' Escompte is a percentage discount applied as (1 - Escompte / 100): 10 gives 0.9, 100 gives a
    ''' price of 0, and a negative value raises the price. subPrixMilazo applies it before its
    ''' rounding, and neither its coating addition nor the holiday-time term of subPrixThermo is
    ''' discounted.
    ''' </summary>
    Public Property Escompte() As Double
        Get
            Return varEscompte
        End Get
        Set(ByVal Value As Double)
            varEscompte = Value
        End Set
    End Property

    ''' <summary>
    ''' Set this before pricing. It multiplies every price, so the default of 0 prices
    ''' everything at 0, and the holiday-time tables divide 1400 by it. A value of exactly 1
    ''' selects the home-currency markup in subPrixMilazo and subPrixIPE6; any other value
    ''' selects the foreign one.
    ''' </summary>
    Public Property ExchangeRate() As Double
        Get
            Return varExchangeRate
        End Get
        Set(ByVal Value As Double)
            varExchangeRate = Value
        End Set
    End Property

    ''' <summary>
    ''' Prices a unit by diameter from fixed lists: a sensible unit uses one list, and otherwise the
    ''' desiccant picks the list. A Diam that is not listed makes Switch return Nothing, which
    ''' becomes 0. Polymer matches no Case and leaves Prix at 0, and the MolecularSieve4A list is
    ''' all zeros, so these cases return 0, not 999999. The result is the list price times markup,
    ''' discount and ExchangeRate, rounded to cents.
    ''' </summary>
    Public Function subPrixWheel(ByVal IsSensible As Boolean, ByVal Diam As Integer, ByVal Desiccant As DesiccantType, Inter As Boolean, VeriCode As String) As Double

        Dim price, Prix As Double

        ' Any runtime error jumps to L1 and returns 999999; the normal paths all return before
        ' that label.
        On Error GoTo L1
        ' String.Compare is culture-aware and case-sensitive. When it gives -1 (VeriCode sorts
        ' before the literal, and Nothing does too), the method returns price, which is still 0.
        ' Codes that sort after the literal go on, but unless they are equal under Option Compare
        ' Text they get factor 1 below.
        If String.Compare(VeriCode, "sk4590d/&(mkselkdfs3576¯­][/?sdfg135") = -1 Then Return price

        If IsSensible Then
            ' Switch tests its pairs left to right and returns the value paired with the first
            ' true condition. Example: Diam 70 gives 4452.
            Prix = Switch(Diam = 48, 2905, Diam = 54, 3181.5, Diam = 62, 3587.5, Diam = 70, 4452, Diam = 78, 4595.5, Diam = 88, 5617.5, Diam = 96, 6334.3, Diam = 108, 7311.5, Diam = 120, 8428)
        Else
            Select Case Desiccant
                Case DesiccantType.MolecularSieve3A
                    Prix = Switch(Diam = 48, 3440.5, Diam = 54, 3699.5, Diam = 62, 4168.5, Diam = 70, 5029.5, Diam = 78, 5701.5, Diam = 88, 6601, Diam = 96, 7301, Diam = 108, 8554, Diam = 120, 9940)
                Case DesiccantType.MolecularSieve4A
                    Prix = Switch(Diam = 48, 0, Diam = 54, 0, Diam = 62, 0, Diam = 70, 0, Diam = 78, 0, Diam = 88, 0, Diam = 96, 0, Diam = 108, 0, Diam = 120, 0)

            End Select
        End If
        ' With the matching VeriCode the domestic factor is 2.0408 and the Inter factor is 2.1645.
        ' Example: sensible Diam 48, Escompte 0, ExchangeRate 1, domestic: 2905 * 2.0408 =
        ' 5928.524, rounded to 5928.52. A code that does not match keeps factor 1 and returns the
        ' bare list price times discount and rate.
        If Inter = False Then
            Return Math.Round(Prix * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.0408, 1) * (1 - Escompte / 100) * ExchangeRate, 2)
        Else
            Return Math.Round(Prix * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.1645, 1) * (1 - Escompte / 100) * ExchangeRate, 2)
        End If

L1:
        Return 999999

    End Function

    ''' <summary>
    ''' Prices a plate unit from section height, fin spacing and width in millimetres, using the
    ''' Milazo tables. Tall units are split into HoualsE equal sections, and the rounded price
    ''' of one section is multiplied by that count. A failing VeriCode returns 0. A runtime
    ''' error, a spacing and width the tables do not list, or a coated bypass unit with more
    ''' than one section, returns 999999.
    ''' </summary>
    Public Function subPrixMilazo(ByVal HauteurMM As Double, ByVal SpacingMM As Double, ByVal sidesMM As Double, ByVal coating As Boolean,
                                  ByVal IsHorizontal As Boolean, ByVal BypassE As Boolean, ByVal BypassS As Boolean, ByVal PLSideChk As Boolean, ByVal PLMiddleChk As Boolean,
                                  ByVal PLRecirculation As Boolean, ByVal Model As String, ByVal LabSeal As Boolean, Inter As Boolean, VeriCode As String) As Double

        ' From here, any runtime error lands on L0 and returns 999999. This covers a table index
        ' beyond 640 or 2000 and a casing height in Model that is not a number.
        On Error GoTo L0

        'Variables déclaration
        Dim CoilLength, Plate1S As Double
        Dim TubePrice, Silicone, Vent As Double
        Dim NbCoil, W, Row As Double
        Dim HSSPrice, HSSTime, WaterPrice, CoatingST As Double
        Dim CoatingS, CoatingP, WaterP, WaterPS, WaterPSC, WaterPBC, WaterPBCC, WaterPBH As Double
        Dim AssemTime As Double
        Dim CassingH As Double
        Dim Coil, IsTomper As Boolean
        Dim HighH, LPS As Double
        Dim Lock, Misc As Double
        Dim HoualsE, HoualsS, NbTubeS As Double
        Dim ColCount, RowCount As Integer
        Dim ExcessH, CoatingRate, CoatingArea, CasingPrice As Double
        ' ExcessB counts four times (2.44 in total), and only for horizontal units, through
        ' ExcessH.
        Dim ExcessB As Double = 0.61
        Dim PriceR2 As Double = 1.7754
        Dim PriceR3 As Double = 3.926
        Dim PriceR4 As Double = 0.02069
        Dim PriceR5 As Double = 1.1836
        Dim PriceR6 As Double = 0.6928
        Dim PriceR7 As Double = 27.5474
        Dim PriceR8 As Double = 25.6514
        Dim PriceR9 As Double = 0.0187
        Dim PriceR38 As Double = 3.475
        Dim PriceR39 As Double = 0.75705
        Dim PriceR40 As Double = 0.32346
        Dim PriceR41 As Double = 3.84
        Dim PriceR45 As Double = 7.94
        Dim PriceR46 As Double = 14.84
        Dim PriceR47 As Double = 25.62
        Dim PriceR54 As Double = 0.0801
        Dim PriceR56 As Double = 0.06424
        Dim PriceR57 = LaborRateBR
        Dim price As Double

        ' The = test ignores case under Option Compare Text, so a lower-case t as the second
        ' character of Model also marks a coil model. Coil units skip the water and coating terms
        ' below.
        Coil = IIf(Mid(Model, 2, 1) = "T", True, False) 'Vérifie si la batterie est avec serpentin

        'Calcul de l'épaisseur pour les shutters
        If BypassE Or BypassS Then
            ' IsTomper drives ColCount, RowCount, CasingPrice and the extra half hour of HSSTime.
            ' Without a bypass it stays False and CassingH stays 0.
            IsTomper = True
            If LabSeal Then
                ' CassingH is read from Model: with LabSeal, four characters at position 18,
                ' otherwise the last four. When those four are not numeric, the code takes two
                ' characters instead, then multiplies by 10. Example: a Model ending in 0030 gives
                ' 300, and one ending in X-30 gives 300 from its last two. Two characters that are
                ' not numeric raise a conversion error, returned as 999999.
                CassingH = IIf(IsNumeric(Mid(Model, 18, 4)), Mid(Model, 18, 4), Mid(Model, 18, 2)) * 10
            Else
                CassingH = IIf(IsNumeric(Right(Model, 4)), Right(Model, 4), Right(Model, 2)) * 10
            End If
        End If

        'Arrondir pour la table des prix
        sidesMM = Math.Round(sidesMM, 0)
        ' This rounding, together with the rounding VB applies when a Double is used as an array
        ' index, makes SpacingMM * 100 land on whole hundredths. Even if 2.95 * 100 carries a tiny
        ' binary error, it still indexes 295. Widths are rounded to whole millimetres for the same
        ' reason.
        SpacingMM = Math.Round(SpacingMM, 2)

        ' This is the same gate as in subPrixWheel. It runs after Model is parsed, so a bad casing
        ' height in Model errors into 999999 before the gate is checked.
        If String.Compare(VeriCode, "sk4590d/&(mkselkdfs3576¯­][/?sdfg135") = -1 Then Return price

        ' The tables are refilled on every call, and nothing else writes them, so they hold data
        ' from the first call on.
        FillArrayMilazo()
        'Recherche de la grandeur

        If IsHorizontal Then
            ' HighH is the tallest section the table allows at this spacing and width, and
            ' horizontal units use the lower HML value. Example: 2.95 mm at 850 mm gives 1981 for
            ' a vertical unit or 1575 for a horizontal one.
            HighH = SuggArrayHML(SpacingMM * 100, sidesMM)
        Else
            HighH = SuggArrayHM(SpacingMM * 100, sidesMM)
        End If


        ' LPS is the section height per row and sets the row count of vertical units below.
        LPS = SuggArrayLPS(SpacingMM * 100, sidesMM)
        ' A pair the tables do not list reads 0 and is not priced.
        If HighH = 0 Then Return 999999

        WaterPSC = 0

        ' Coated units add the coated supplement to each base rate, and the tube rate switches
        ' from PP to PPC. All cells are read at sidesMM, so a width over 1000 reads its own
        ' entries, not those of the halved W.
        If coating Then
            WaterPBC = SuggArrayPPC(SpacingMM * 100, sidesMM)
            WaterPBCC = SuggArrayPC(SpacingMM * 100, sidesMM) + SuggArrayPCC(SpacingMM * 100, sidesMM)
            WaterPSC = SuggArrayPPS(SpacingMM * 100, sidesMM) + SuggArrayPPSC(SpacingMM * 100, sidesMM)
            WaterPS = SuggArrayPPBC(SpacingMM * 100, sidesMM) + SuggArrayPPBCC(SpacingMM * 100, sidesMM)
            WaterPBH = SuggArrayPPBH(SpacingMM * 100, sidesMM) + SuggArrayPPBHC(SpacingMM * 100, sidesMM)

        Else
            WaterPBC = SuggArrayPP(SpacingMM * 100, sidesMM)
            WaterPBCC = SuggArrayPC(SpacingMM * 100, sidesMM)
            WaterPSC = SuggArrayPPS(SpacingMM * 100, sidesMM)
            WaterPS = SuggArrayPPBC(SpacingMM * 100, sidesMM)
            WaterPBH = SuggArrayPPBH(SpacingMM * 100, sidesMM)
        End If


        'Réécris de la hauteur pour 3 batteries et plus
        If HauteurMM > HighH Then
            ' Units taller than HighH are split into equal sections. Example: 5000 mm against
            ' HighH 3000 gives Int(4999.99 / 3000) + 1 = 2 sections of 2500 mm. The 0.01 keeps an
            ' exact multiple from adding a section: 6000 mm still gives 2 sections of 3000.
            HoualsE = Int((HauteurMM - 0.01) / HighH) + 1
            HoualsS = HauteurMM / HoualsE
        Else
            HoualsE = 1
            HoualsS = HauteurMM
        End If

        'Réécris de la largeur pour 48 et 60 pouces
        If sidesMM > 1000 Then
            ' W is the width of one panel: widths over 1000 mm are treated as two panels, so 1200
            ' gives W 600. W feeds the water, coating-area and casing terms, while table lookups
            ' still use sidesMM.
            W = sidesMM / 2
        Else
            W = sidesMM
        End If

        'Calcul pour le nombre de rangée
        If IsHorizontal Then
            ' Horizontal units get one row per 254 mm of usable height, and Int(x / 254 + 1) - 1
            ' equals Int(x / 254). Example: a 2500 mm section with no casing gives 2450 / 254 =
            ' 9.65, so 9 rows.
            Row = Int((HoualsS - 50 - CassingH) / 254 + 1) - 1
            ExcessH = 4 * ExcessB
        Else
            ' Vertical rows use LPS instead: 2450 mm over LPS 1200 gives 2 rows. A section no
            ' taller than 50 mm plus the casing gives 0 or a negative count.
            Row = Int((HoualsS - 50 - CassingH) / LPS)
        End If

        'Calcul pour le nombre de tubes
        NbTubeS = (HoualsS - 50 - CassingH) / (SpacingMM + 0.13)

        ' NbTubeS is the usable height divided by the spacing plus 0.13 mm, then forced to an even
        ' count. A fraction or an odd whole number goes to Int + 2, and if that is odd, to one
        ' less. Example: 2450 / 3.08 = 795.45 becomes 797 and then 796; 818.4 becomes 820; an
        ' exact 818 stays.
        If NbTubeS Mod 2 <> 0 Then
            NbTubeS = Int(NbTubeS) + 2
            If NbTubeS Mod 2 <> 0 Then
                NbTubeS -= 1
            End If
        End If

        'Ajuste pour les pleines areas
        If IsTomper Then
            ' ColCount and RowCount multiply the PPBC and PPBH rates in the sum. Without a bypass
            ' they stay 0, so those rates drop out.
            If PLMiddleChk Then
                ColCount = 2
            Else
                ColCount = 1
            End If
            If PLRecirculation Then
                RowCount = 1
            Else
                RowCount = 2
            End If

            ' The casing price applies only to bypass units with a panel width of 850 or 1000,
            ' which means sidesMM 850, 1000, 1700 or 2000. Example: CassingH 300 gives 30 * 3 /
            ' 2.54 / 12 * 1.05 * 0.54 ≈ 1.67.
            If W = 850 Or W = 1000 Then
                CasingPrice = CassingH / 10 * 3 / 2.54 / 12 * 1.05 * 0.54
            End If
        End If

        ' Coil models leave WaterPrice and CoatingST at 0, and WaterP is zeroed again after the
        ' coating block. Their price therefore rests on tube length and the fixed per-unit terms.
        If Coil Then
            'Coil (Pic 1)
            CoilLength = PriceR2
            NbCoil = PriceR3
            WaterP = 0
            HSSPrice = PriceR4
            TubePrice = (HoualsS - 50) / 1000 * 100 * 3.04 * 4
        Else
            CoilLength = PriceR5
            NbCoil = PriceR6

            ' LabSeal is tested before coating, so a LabSeal unit always takes this branch. It
            ' scales the tube and coating-tube amounts by the table Ratio (0.85, 1 or 1.25).
            If LabSeal Then
                HSSPrice = PriceR7
                WaterPrice = PriceR8
                TubePrice = (HoualsS - 50) / 1000 * 0.4235 * 2.205 * 4 * SuggArrayRatio(SpacingMM * 100, sidesMM)
                CoatingST = (HoualsS - 50) / 1000 * 0.105875 * 2.205 * 4 * SuggArrayRatio(SpacingMM * 100, sidesMM)
            ElseIf coating Then
                HSSPrice = PriceR7
                WaterPrice = PriceR8
                TubePrice = (HoualsS - 50) / 1000 * 0.4235 * 2.205 * 4
                CoatingST = (HoualsS - 50) / 1000 * 0.1058 * 2.205 * 4

            Else
                ' Uncoated units without LabSeal leave WaterPrice and CoatingST at 0, so the
                ' WaterPrice * CoatingST term adds nothing.
                HSSPrice = PriceR9
                TubePrice = (HoualsS - 50) / 1000 * 100 * 3.04 * 4
            End If

        End If

        'Fin at Headers Prix
        Vent = PriceR38
        ' Plate1S is four times the usable section height converted from millimetres by / 25.4 /
        ' 12.
        Plate1S = (HoualsS - 50) / 25.4 * 4 / 12

        If coating Then
            Silicone = PriceR39
            CoatingS = PriceR40
            CoatingRate = PriceR41

            ' For coated units PriceR47 becomes a rate banded by height: under 1016 mm it is 7.94,
            ' under 2057.4 mm it is 14.84, and otherwise 25.62. Uncoated units set it to 0, so the
            ' 4 * PriceR47 term vanishes.
            If HoualsS < 1016 Then
                PriceR47 = PriceR45
            Else
                If HoualsS < 2057.4 Then
                    PriceR47 = PriceR46
                Else
                    PriceR47 = 25.62
                End If
            End If

            'Calcul pour les area et time for the coating
            WaterP = (W - 75) / 1000 * Int((HoualsS - 50) / 200) * 2 * 1.05
            ' CoatingArea counts four lengths, plus four per row, four more for a middle plate and
            ' two for a side plate. Each length is (W - 75) mm in metres, and the total is
            ' multiplied by 1.093613298 and a 5 % allowance. Example: W 850, Row 2, no plates
            ' gives 0.775 * 12 * 1.093613298 * 1.05 ≈ 10.68.
            CoatingArea = (W - 75) / 1000 * ((4 + Row * 4) + IIf(PLMiddleChk, 4, 0) + IIf(PLSideChk, 2, 0)) * 1.093613298 * 1.05

        Else
            Silicone = PriceR39
            CoatingS = PriceR54
            PriceR47 = 0

            ' For uncoated units WaterP folds the row and height terms into one length. The middle
            ' and side plate counts are added outside the (W - 75) / 1000 factor, and the sum
            ' takes 5 % extra.
            WaterP = ((W - 75) / 1000 * (4 + Row * 4 + Int((HoualsS - 50) / 200) * 2) + IIf(PLMiddleChk, 4, 0) + IIf(PLSideChk, 2, 0)) * 1.05
        End If

        'Enlève area si Anaconda
        If Coil = True Then WaterP = 0

        'Calcul pour les areas
        Misc = (sidesMM + HoualsS * 2) / 10 * 4 * 3.1416 * 0.16

        'Calcul pour le coating time
        CoatingP = PriceR56
        Lock = PriceR9

        ' HSSTime is NbTubeS * 30 / 3600 plus 0.053, times 1.2, plus the TPS hours from the table,
        ' plus 10 / 60 per row. Example: 796 tubes at 850 mm and 2.95 mm (TPS 1.08) with 2 rows
        ' gives (6.633 + 0.053) * 1.2 + 1.08 + 0.333 ≈ 9.44 hours. At LaborRateBR that is ≈
        ' 1473.6. A bypass adds half an hour on the next line.
        HSSTime = (NbTubeS * 30 / 3600 + 0.053) * 1.2 + SuggArrayTPS(SpacingMM * 100, sidesMM) + Row * 10 / 60
        If IsTomper Then HSSTime += 0.5

        ' LabSeal adds an assembly time taken from the section area in square inches, net of
        ' casing, at 0.114 per unit. Of its cost, 80 % goes into TubePrice and 20 % into
        ' CoatingST, and both are later multiplied by their rates. Two labour hours are also
        ' added.
        If LabSeal Then
            AssemTime = (HoualsS / 25.4 - CassingH / 25.4) * W / 25.4 * 4
            AssemTime = AssemTime * 0.114
            TubePrice = TubePrice + AssemTime * 0.054190938 * 0.8
            CoatingST = CoatingST + AssemTime * 0.054190938 * 0.2
            HSSTime += 2
        End If

        ' Widths over 1001 mm sum the parts of one panel and multiply by 4. They then add terms
        ' counted once per unit: Lock * Misc, CoatingP * 56, 8 * NbCoil and two extra labour
        ' hours. Narrower units include 8 * NbCoil in their single sum and have no Lock or
        ' CoatingP term.
        If sidesMM > 1001 Then
            price = NbTubeS * WaterPBC + 2 * WaterPBCC + 8 * CoilLength + HSSPrice * TubePrice + 4 * PriceR47
            price = price + WaterPrice * CoatingST + Vent * Plate1S * 1.06 + Silicone * WaterP + CoatingS * 24 + HSSTime * PriceR57
            price = price + WaterPSC * Row + WaterPS * ColCount + WaterPBH * RowCount + CoatingRate * CoatingArea + CasingPrice
            price = price * 4 + Lock * Misc + CoatingP * 56 + 8 * NbCoil + 2 * PriceR57 + ExcessH + 1.07

            ' There are four factors: domestic or Inter, crossed with ExchangeRate exactly 1 or
            ' not. Adding 0.5 before Math.Round, which rounds halves to even, rounds any fraction
            ' up. Example with rate 1: 1234.2 becomes 1235, an exact 1234 stays, and an exact 1235
            ' becomes 1236. ExchangeRate also scales the 0.5, and the rounded price of one section
            ' is then multiplied by HoualsE.
            If Inter = False Then
                If ExchangeRate = 1 Then
                    price = HoualsE * Math.Round((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.23214285714286, 1) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
                Else
                    price = HoualsE * Math.Round((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.42130750605327, 1) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
                End If
            Else
                If ExchangeRate = 1 Then
                    price = HoualsE * Math.Round((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.41545893719807, 1) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
                Else
                    price = HoualsE * Math.Round((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.60416666666667, 1) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
                End If
            End If
        Else
            price = NbTubeS * WaterPBC + 2 * WaterPBCC + 8 * CoilLength + 8 * NbCoil + HSSPrice * TubePrice + 4 * PriceR47
            price = price + WaterPrice * CoatingST + Vent * Plate1S * 1.06 + Silicone * WaterP + CoatingS * 24 + WaterPSC * Row + ExcessH
            price = price + WaterPS * ColCount + WaterPBH * RowCount + 1.07 + CoatingRate * CoatingArea + CasingPrice + HSSTime * PriceR57
            If Inter = False Then
                If ExchangeRate = 1 Then
                    price = HoualsE * Math.Round((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.23214285714286, 1) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
                Else
                    price = HoualsE * Math.Round((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.42130750605327, 1) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
                End If
            Else
                If ExchangeRate = 1 Then
                    price = HoualsE * Math.Round((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.41545893719807, 1) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
                Else
                    price = HoualsE * Math.Round((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", 2.60416666666667, 1) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
                End If
            End If
        End If

        'Ajoute le prix du coating
        If coating Then

            ' The coated addition comes after the markup, so neither Escompte nor the VeriCode
            ' factor touches it. It is TA per tube over all sections (four times for wide units)
            ' plus TM, times 1.15. Example: 850 mm at 2.95 mm, 796 tubes, 2 sections gives (1.923
            ' * 1592 + 912) * 1.15 ≈ 4569.43. Multiplying by ExchangeRate only when it is not 1
            ' gives the same result as always multiplying.
            If sidesMM > 1001 Then
                If ExchangeRate = 1 Then
                    price = price + ((SuggArrayTA(SpacingMM * 100, sidesMM) * (NbTubeS * HoualsE) * 4 + SuggArrayTM(SpacingMM * 100, sidesMM)) * 1.15)
                Else
                    price = price + ((SuggArrayTA(SpacingMM * 100, sidesMM) * (NbTubeS * HoualsE) * 4 + SuggArrayTM(SpacingMM * 100, sidesMM)) * 1.15) * ExchangeRate
                End If
            Else
                If ExchangeRate = 1 Then
                    price = price + ((SuggArrayTA(SpacingMM * 100, sidesMM) * (NbTubeS * HoualsE) + SuggArrayTM(SpacingMM * 100, sidesMM)) * 1.15)
                Else
                    price = price + ((SuggArrayTA(SpacingMM * 100, sidesMM) * (NbTubeS * HoualsE) + SuggArrayTM(SpacingMM * 100, sidesMM)) * 1.15) * ExchangeRate
                End If
            End If

            ' This test sits inside the coating block, so uncoated bypass units with several
            ' sections are still priced.
            If (BypassE Or BypassS) And HoualsE > 1 Then
                price = 999999
            End If

        End If

        'Ajuste le prix d'opéron
        Dim Opéron As Double = 1.04

        ' Every price that reaches this line is multiplied by 1.04, except 999999, which stays as is.
        If price = 999999 Then Return price
        Return price * Opéron

L0:
        Return 999999

    End Function


    ''' <summary>
    ''' Prices a unit from tube face count, rows, length, fin density and options, adding the cost
    ''' of at most two heat pipes, one per loop pass. A 999999 comes back for TubeFace 65 or more,
    ''' T1f or T3f of 145 or more, a length above 240, Row 1 or DistCoil above 60. A VeriCode that
    ''' sorts before the literal returns 0, and any other code that does not match returns
    ''' 999999999. Every call that gets past the gate overwrites the CSV breakdown.
    ''' </summary>
    Public Function subPrixThermo(ByVal Length As Double, ByVal TubeFace As Integer, ByVal Row As Integer, ByVal T1f As Double, ByVal T3f As Double,
        ByVal fpi As Integer, CoatingSS As Boolean, CoatingES As Boolean, DP As Boolean, Vert As Boolean, CoatingStainless As Boolean, UShaped As Boolean, DistCoil As Double, Inter As Boolean, VeriCode As String) As Double

        ' Errors up to the breakdown section jump to L0, for example an index past a table bound.
        ' The breakdown itself switches to Resume Next.
        On Error GoTo L0

        Dim price As Double
        Dim Kit, Tubeail, Silicone, Freon, Ubend, UbendST, Tubeweld, XTube, Coating, WT As Double
        Dim Ancrage15, Ancrage075, EtiAncrage, Etiquettes, VisAP, VisTek, EyeBolt, VisHex, Vis, Caps As Double
        Dim Passes, NbHeatPipes, MaxLength, EX3, EX4, FA, ComputedLength, TubeCount As Integer
        Dim NbrAir, K, L, Kit1, Kit2, PA As Double
        Dim PC, PC2, T15, T151, CoatingST As Double
        Dim PriceMSL, PriceMS, CV2, MiddlePlate, SidePlate, MainHeadTime, EndHead, Opéron As Double
        ' PI2025 is True here and never changes, so the 1.15 factor is applied to every valid
        ' price.
        Dim PI2025 As Boolean = True

        Dim MSR2 As Double = 0.51
        Dim MSR4 As Double = 0.014316
        Dim MSR6 As Double = 0.02069
        Dim MSR7 As Double = 30.314
        Dim MSR9 As Double = 2.41
        Dim MSR10 As Double = 7.55
        Dim MSR11 As Double = 15.66
        Dim MSR12 As Double = 12.62
        Dim MSR13 As Double = 21.24
        Dim MSR14 As Double = 8.56
        Dim MSR15 As Double = 24.61
        Dim MSR18 As Double = 20.04
        Dim MSR19 As Double = 17.4
        Dim MSR20 As Double = 20.2
        Dim MSR21 As Double = 24.68
        Dim MSR22 As Double = 18.4
        Dim MSR23 As Integer = 24
        Dim MSR24 As Double = 26.51
        Dim MSR26 As Double = 0.46
        Dim MSR36 As Double = 6.62909
        Dim MSR37 As Double = 0.06844
        Dim MSR38 As Double = 0.0593
        Dim MSR41 As Double = 0.12684
        Dim MSR43 As Double = 0.07081
        Dim MSR46 As Double = 0.01398
        Dim MSR50 As Double = 0.5122
        Dim MSR51 As Double = 163.24
        ' R0 multiplies the blended coating material cost below.
        Dim R0 As Double = 1.2 ' reflective coating

        ' R12 is applied to every price whose raw cost was not 999999.
        Dim R12 As Double = 1.025
        '-----------------------------------------------------------------------
        If String.Compare(VeriCode, "sk4590d/&(mkselkdfs3576¯­][/?sdfg135") = -1 Then Return price

        'Initialize the factors 
        InitFacteurs()

        'set price to 0
        price = 0

        'Calculate the # of heat pipe
        NbHeatPipes = Int(TubeFace / 32 - 0.00001) + 1

        ' U-shaped units price each pass over half the length. Length is halved once, before the
        ' loop, and Passes * Length gives back the full length where it is needed.
        If UShaped Then
            Passes = 2
            Length = Length / 2
        Else
            Passes = 1
        End If

        Dim index As Integer

        ' Pass 1 prices MaxLength = Int(TubeFace / NbHeatPipes). Pass 2 runs only for TubeFace 33
        ' and more, and takes one more tube when the face does not split evenly. Example: 33 gives
        ' 16 and then 17, while 40 gives 20 and 20. The price accumulates with += across the
        ' passes.
        index = 1
        Do
            MaxLength = Int(TubeFace / NbHeatPipes)
            If index = 2 Then
                If TubeFace < 33 Then Exit Do
                If TubeFace = MaxLength * 2 Then
                    MaxLength = Int(TubeFace / NbHeatPipes)
                Else
                    MaxLength = Int(TubeFace / NbHeatPipes) + 1
                End If
            End If

            'Fill the template
            If UShaped Then
                FillArray1()
                If CoatingStainless = True Then
                    FillArrayKitUSS()
                Else
                    FillArrayKitU()
                End If

                ' EX3 is the step to the next tube column for the blend below: 0 when MaxLength is
                ' a multiple of 8, otherwise 8.
                If MaxLength Mod 8 = 0 Or MaxLength = 32 Then EX3 = 0 Else EX3 = 8

                ' Subtracting 0.49 instead of 0.5 keeps CInt away from exact halves. Example:
                ' MaxLength 12 gives K = 1.01, so Kit1 reads column 8 and Kit2 column 16, and 24
                ' gives 2.51, column 24. Anything up to 8 tubes is clamped to K = 0.51, which
                ' reads column 8 with no second column.
                K = ((MaxLength) / 8) - 0.49
                If K < 0.5001 Then
                    K = 0.51
                    EX3 = 0
                End If

                ' U-shaped kits are quadratic in the full length, Length * 2, read at column
                ' CInt(K) * 8 and row Row, and Kit2 reads the next column. FillArrayKitU lists
                ' only rows 2, 3 and 4, so any other Row reads whatever an earlier fill left in
                ' that cell.
                Kit1 = SuggArrayD(CInt(K) * 8, Row) * (Length * 2) ^ 2 + SuggArrayM(CInt(K) * 8, Row) * Length * 2 + SuggArrayB(CInt(K) * 8, Row)
                Kit2 = SuggArrayD(CInt(K) * 8 + EX3, Row) * (Length * 2) ^ 2 + SuggArrayM(CInt(K) * 8 + EX3, Row) * Length * 2 + SuggArrayB(CInt(K) * 8 + EX3, Row)
            Else
                FillArray2()
                If CoatingStainless = True Then
                    FillArrayKitStraightSS()
                Else
                    FillArrayKitStraight()
                End If

                If MaxLength Mod 8 = 0 Or MaxLength = 32 Then EX3 = 0 Else EX3 = 8
                ' Straight tables list only even rows, so EX4 steps an odd Row to the next even
                ' row. L = Row / 2 - 0.49 rounds down to the even row: Row 3 gives L 1.01, which
                ' reads row 2 while Kit2 reads row 4; Row 6 gives 2.51, which reads row 6.
                If Row Mod 2 = 0 Or Row = 8 Then EX4 = 0 Else EX4 = 2

                K = ((MaxLength) / 8) - 0.49
                L = Row / 2 - 0.49

                If K < 0.5001 Then
                    K = 0.51
                    EX3 = 0
                End If

                ' Straight kits are linear in Length. Kit2 moves to the next tube column and, for
                ' odd rows, to the next even row, while the blend below weights Kit1 and Kit2 by
                ' MaxLength alone.
                Kit1 = SuggArrayM(CInt(K) * 8, CInt(L) * 2) * Length + SuggArrayB(CInt(K) * 8, CInt(L) * 2)
                Kit2 = SuggArrayM(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4) * Length + SuggArrayB(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4)
            End If

            'Calculate the number of tubes 
            NbrAir = (MaxLength - 1) * Int(Row / 2) + MaxLength * (Row - Int(Row / 2))

            'Calculate the base cost
            If fpi = 11 Then
                Tubeail = Passes * NbrAir * (Length + 1.75) * MSR2
            Else
                Tubeail = Passes * NbrAir * (Length + 1.75) * MSR2 + 200
            End If

            'Calculate the silicone
            If UShaped Then
                ' U-shaped silicone scales with MaxLength and row count: 2 rows is the base, 3
                ' rows 1.67 times and 4 or more twice. Coated units split the amount, 20 % at MSR4
                ' and 80 % at MSR6.
                If CoatingSS Or CoatingES Then
                    If Row = 2 Then
                        Silicone = MaxLength * 775 * MSR4 * 0.2 + MaxLength * 775 * MSR6 * 0.8
                    ElseIf Row = 3 Then
                        Silicone = MaxLength * 775 * MSR4 * 0.2 * 1.67 + MaxLength * 775 * MSR6 * 0.8 * 1.67
                    Else
                        Silicone = MaxLength * 775 * MSR4 * 0.2 * 2 + MaxLength * 775 * MSR6 * 0.8 * 2
                    End If
                Else
                    If Row = 2 Then
                        Silicone = MaxLength * 775 * MSR4
                    ElseIf Row = 3 Then
                        Silicone = MaxLength * 1.67 * 775 * MSR4
                    Else
                        Silicone = MaxLength * 2 * 775 * MSR4
                    End If
                End If
            Else
                ' Straight silicone is counted per 16 tubes. DP doubles it, and coated units again
                ' mix MSR6 and MSR4 at 80 to 20.
                If CoatingSS Or CoatingES Then
                    If DP = True Then
                        Silicone = NbrAir / 16 * 775 * MSR6 * 1.6 + NbrAir / 16 * 775 * MSR4 * 0.4
                    Else
                        Silicone = NbrAir / 16 * 775 * MSR6 * 0.8 + NbrAir / 16 * 775 * MSR4 * 0.2
                    End If
                Else
                    If DP = True Then
                        Silicone = NbrAir / 16 * 775 * MSR4 * 2
                    Else
                        Silicone = NbrAir / 16 * 775 * MSR4
                    End If
                End If
            End If

            'Calculate the freon cost
            If UShaped Then
                ' Freon scales with tube count and with tube length plus 2, converted by 0.0254
                ' and divided by 0.95. U-shaped units use the full length, Length * Passes, with
                ' their own coefficient.
                Freon = 0.16395318886715998 * (Length * Passes + 2) * 0.0254 * NbrAir * MSR7 / 0.95
            Else
                Freon = 0.13611208132368 * (Length + 2) * 0.0254 * NbrAir * MSR7 / 0.95
            End If

            'Calculate the ubend cost
            If UShaped Then
                ' U-bend cost sums runs over the full and one-short tube counts, each run a fixed
                ' length plus DistCoil, divided by 12 and priced at MSR9. Row 2 sums two runs, Row
                ' 3 three and any other Row four, so cost rises linearly with DistCoil. The count
                ' is TubeFace / NbHeatPipes rather than MaxLength, so both passes get the same
                ' value.
                If Row = 2 Then
                    Ubend = ((17.25 + DistCoil + 7.738 - 4.125) * TubeFace / NbHeatPipes / 12 + (14 + DistCoil + 3.988 - 4.125) * ((TubeFace / NbHeatPipes) - 1) / 12) * MSR9
                ElseIf Row = 3 Then
                    Ubend = ((19.75 + DistCoil + 11.5 - 4.125) * TubeFace / NbHeatPipes / 12 + (16.875 + DistCoil + 7.75 - 4.125) * ((TubeFace / NbHeatPipes) - 1) / 12)
                    Ubend = (Ubend + (14 + DistCoil + 4 - 4.125) * TubeFace / NbHeatPipes / 12) * MSR9
                Else
                    Ubend = ((22.874 + DistCoil + 15.25 - 4.125) * TubeFace / NbHeatPipes / 12 + (20 + DistCoil + 11.5 - 4.125) * ((TubeFace / NbHeatPipes) - 1) / 12)
                    Ubend = (Ubend + (16.874 + DistCoil + 7.75 - 4.125) * TubeFace / NbHeatPipes / 12 + (14 + DistCoil + 4 - 4.125) * ((TubeFace / NbHeatPipes) - 1) / 12) * MSR9
                End If
                UbendST = MSR10 * NbrAir + Row * MSR11
            End If

            'Calculate the tubeweld
            If UShaped Then
                Tubeweld = NbrAir * Passes * MSR12
                ' EndHead and MainHeadTime are set only for Rows 1 to 4; a larger Row keeps their
                ' previous values (0 on the first pass). The small-unit tests at the coating and
                ' anchor steps read MainHeadTime before it is reassigned further down.
                Select Case Row
                    Case 1
                        EndHead = 4.875
                        MainHeadTime = 5.875
                    Case 2
                        EndHead = 6.5
                        MainHeadTime = 5.875
                    Case 3
                        EndHead = 7.75
                        MainHeadTime = 7.75
                    Case 4
                        EndHead = 9.312
                        MainHeadTime = 9.75
                End Select

                ' XTube doubles from four to eight MSR13 when TubeFace * 2.15 + 4 reaches 72, or
                ' when the half length plus 5.5 plus EndHead reaches 48. Example: TubeFace 32
                ' gives 72.8, so eight.
                If TubeFace * 2.15 + 4 >= 72 Or Length + 5.5 + EndHead >= 48 Then XTube = 8 * MSR13 Else XTube = 4 * MSR13

            Else
                Tubeweld = NbrAir * Passes * MSR14
            End If

            'Calculate the square inch cost
            FA = Switch(fpi = 5, 0, fpi = 7, 1, fpi = 9, 2, fpi = 11, 3)
            ' PA grows linearly with TubeFace and length (the length doubled for U-shaped units)
            ' plus a face term. It is then multiplied by the factor for fin density and row, and
            ' by 1.03 for CoatingSS. PA picks the small or large coating tables and sets the
            ' straight anchor count.
            PA = ((0.38235 * (TubeFace) + 0.67927) * Length * IIf(UShaped, 2, 1) + (4.499 * TubeFace + 3.605)) * CorWeight(FA, Row) * IIf(CoatingSS, 1.03, 1)


            'Calculate the coating
            If CoatingSS Or CoatingES Then

                ' FillArrayHeresiteU overwrites the kit coefficients, which is why Kit1 and Kit2
                ' were read first. PC and PC2 use the same quadratic and indices as the kit.
                If UShaped Then
                    'Add the heresite raw materials
                    FillArrayHeresiteU()

                    PC = SuggArrayD(CInt(K) * 8, Row) * (Length * 2) ^ 2 + SuggArrayM(CInt(K) * 8, Row) * Length * 2 + SuggArrayB(CInt(K) * 8, Row)
                    PC2 = SuggArrayD(CInt(K) * 8 + EX3, Row) * (Length * 2) ^ 2 + SuggArrayM(CInt(K) * 8 + EX3, Row) * Length * 2 + SuggArrayB(CInt(K) * 8 + EX3, Row)

                    'Calculate holiday time
                    If TubeFace < 20 And PA < 1800 And (MainHeadTime * 2 + DistCoil < 78) Then
                        FillArrayHTU()
                        T15 = SuggArrayM(CInt(K) * 8, Row)
                        T151 = SuggArrayM(CInt(K) * 8 + EX3, Row)
                    Else
                        FillArrayHTU()
                        T15 = SuggArrayB(CInt(K) * 8, Row)
                        T151 = SuggArrayB(CInt(K) * 8 + EX3, Row)
                    End If
                Else
                    ' Straight units shorter than 179 use the small tables when PA per heat pipe,
                    ' less a term derived from Freon, is under 1800, and all other cases use the
                    ' big tables. The small material lines floor Length at 60. Holiday time is
                    ' linear in TubeFace, floored at 8.
                    If Length < 179 Then
                        If (PA / NbHeatPipes - (Freon / 9.95 * 2.2)) < 1800 Then
                            FillArrayHeresiteSmallStraight()
                            PC = SuggArrayM(CInt(K) * 8, CInt(L) * 2) * Math.Max(Length, 60) + SuggArrayB(CInt(K) * 8, CInt(L) * 2)
                            PC2 = SuggArrayM(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4) * Math.Max(Length, 60) + SuggArrayB(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4)

                            FillArrayHTSmallStraight()
                            ' Most HTSmallStraight slopes are 0, so T15 is usually just 1400 /
                            ' ExchangeRate. Example: the 24-tube row-4 cell at TubeFace 20 and
                            ' rate 1 gives 7.5 * 20 + 1400 = 1550.
                            T15 = SuggArrayM(CInt(K) * 8, CInt(L) * 2) * Math.Max(TubeFace, 8) + SuggArrayB(CInt(K) * 8, CInt(L) * 2)
                            T151 = SuggArrayM(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4) * Math.Max(TubeFace, 8) + SuggArrayB(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4)
                        Else
                            FillArrayHeresiteBigStraight()
                            ' In the big table, lengths below 180 in are priced as 180.
                            PC = SuggArrayM(CInt(K) * 8, CInt(L) * 2) * Math.Max(Length, 180) + SuggArrayB(CInt(K) * 8, CInt(L) * 2)
                            PC2 = SuggArrayM(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4) * Math.Max(Length, 180) + SuggArrayB(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4)

                            FillArrayHTBigStraight()
                            T15 = SuggArrayM(CInt(K) * 8, CInt(L) * 2) * Math.Max(TubeFace, 8) + SuggArrayB(CInt(K) * 8, CInt(L) * 2)
                            T151 = SuggArrayM(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4) * Math.Max(TubeFace, 8) + SuggArrayB(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4)

                        End If

                    Else
                        FillArrayHeresiteBigStraight()
                        PC = SuggArrayM(CInt(K) * 8, CInt(L) * 2) * Math.Max(Length, 180) + SuggArrayB(CInt(K) * 8, CInt(L) * 2)
                        PC2 = SuggArrayM(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4) * Math.Max(Length, 180) + SuggArrayB(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4)

                        FillArrayHTBigStraight()
                        T15 = SuggArrayM(CInt(K) * 8, CInt(L) * 2) * Math.Max(TubeFace, 8) + SuggArrayB(CInt(K) * 8, CInt(L) * 2)
                        T151 = SuggArrayM(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4) * Math.Max(TubeFace, 8) + SuggArrayB(CInt(K) * 8 + EX3, CInt(L) * 2 + EX4)
                    End If

                End If


            Else
                ' Uncoated units leave PC, PC2, T15 and T151 at 0, so the blend below recomputes
                ' Coating and CoatingST as 0.
                Coating = 0   'heresite cost
                CoatingST = 0 'time to coat the air
            End If

            ' Kit, Coating and CoatingST interpolate between the two columns by MaxLength within
            ' its band of 8. Example: MaxLength 9 weights column 8 by 7/8 and column 16 by 1/8, 12
            ' takes the midpoint, and 16 (EX3 0) reads column 16 alone. Up to 8 tubes both reads
            ' are the same cell, so the average equals that cell.
            If MaxLength < 9 Then
                Kit = (Kit1 + Kit2) / 2
                Coating = (PC + PC2) / 2 * R0
                CoatingST = (T15 + T151) / 2

            ElseIf MaxLength < 17 Then
                Kit = ((Kit1 - Kit2) / 8 * (16 - MaxLength) + Kit2)
                Coating = ((PC - PC2) / 8 * (16 - MaxLength) + PC2) * R0
                CoatingST = ((T15 - T151) / 8 * (16 - MaxLength) + T151)

            ElseIf MaxLength < 25 Then
                Kit = ((Kit1 - Kit2) / 8 * (24 - MaxLength) + Kit2)
                Coating = ((PC - PC2) / 8 * (24 - MaxLength) + PC2) * R0
                CoatingST = ((T15 - T151) / 8 * (24 - MaxLength) + T151)

            Else
                Kit = ((Kit1 - Kit2) / 8 * (32 - MaxLength) + Kit2)
                Coating = ((PC - PC2) / 8 * (32 - MaxLength) + PC2) * R0
                CoatingST = ((T15 - T151) / 8 * (32 - MaxLength) + T151)
            End If

            ' Row 1 and rows above 8 match no Case and leave PriceMSL and PriceMS at 0.
            Select Case Row
                Case 2
                    PriceMSL = MSR15
                    If UShaped Then PriceMS = 32 Else PriceMS = 16

                Case 3
                    PriceMSL = MSR18
                    If UShaped Then PriceMS = 32 Else PriceMS = 20

                Case 4
                    PriceMSL = MSR19
                    If UShaped Then PriceMS = 36 Else PriceMS = 20

                Case 5
                    PriceMSL = MSR20
                    PriceMS = 24

                Case 6
                    PriceMSL = MSR21
                    PriceMS = 24

                Case 7
                    PriceMSL = MSR22
                    PriceMS = 24

                Case 8
                    PriceMSL = MSR23
                    PriceMS = 24
            End Select

            CV2 = MSR24

            'calculate easy kit
            If CoatingStainless = True Then
                MiddlePlate = 35000
                SidePlate = 0.28244736
            Else
                MiddlePlate = 50000
                SidePlate = 0.245155556
            End If

            If UShaped Then
                Etiquettes = MSR26
                If CoatingSS Or CoatingES Then
                    ' Small coated U-shaped units take four anchors of each size and larger ones
                    ' two. Uncoated ones take four of the first size and none of the second.
                    If TubeFace < 20 And PA < 1800 And (MainHeadTime * 2 + DistCoil < 78) Then
                        Ancrage15 = 4
                        Ancrage075 = 4
                    Else
                        Ancrage15 = 2
                        Ancrage075 = 2
                    End If
                Else
                    Ancrage15 = 4
                End If

                EyeBolt = (4 + Ancrage075) * MSR36
                If Row = 4 Then
                    MainHeadTime = 4.875
                    ' The screw count follows the face height. Example: TubeFace 16 gives
                    ' Int(33.062 / 8 + 0.5) = 4, then ((4 + 1) * 2 + 2) * 2 + 16 = 40 screws, with
                    ' 32 in place of 16 when Row is 4. They are priced at MSR37 with CoatingES,
                    ' otherwise at 0.01.
                    VisTek = (((Int(((TubeFace - 1) * 2.125 + 2.125 - 0.188 - 0.75) / 8 + 0.5) + 1) * 2 + 2) * 2 + 32) * IIf(CoatingES, MSR37, 0.01)
                Else
                    MainHeadTime = (Row - 1) * 1.875 + 4
                    VisTek = (((Int(((TubeFace - 1) * 2.125 + 2.125 - 0.188 - 0.75) / 8 + 0.5) + 1) * 2 + 2) * 2 + 16) * IIf(CoatingES, MSR37, 0.01)
                End If
                Vis = PriceMS * MSR38 + PriceMS * MSR41 + PriceMS * MSR43 + 5
            Else
                MainHeadTime = (Row - 1) * 1.875 + 4
                ' The anchor count is PA per heat pipe divided by a capacity term, plus 2, halved,
                ' truncated and doubled, so it is always even and at least 2. Example: Row 4
                ' (MainHeadTime 9.625) without stainless gives 50000 / 3 * 4 * 0.245155556 / 9.625
                ' ≈ 1698. PA 1000 per pipe then gives 2 anchors, and PA 4000 gives Int(4.36 / 2) *
                ' 2 = 4.
                Ancrage15 = Int((((PA / NbHeatPipes) / (MiddlePlate / 3 * 4 * SidePlate / MainHeadTime)) + 2) / 2) * 2

                If Ancrage15 < 2 Then Ancrage15 = 2
                EyeBolt = (Ancrage15 + Ancrage075) * MSR36

                ' The doubling comes after EyeBolt. Eye bolts therefore use the undoubled count,
                ' while hex screws, screws, anchor price and anchor labels use the doubled one.
                If CoatingES = True AndAlso PA < 1800 AndAlso Length < 178 Then Ancrage15 = Ancrage15 * 2
                VisHex = Ancrage15 * 4 * (MSR37 + MSR46)
                Vis = (PriceMS + Ancrage15 * 4) * MSR46 + PriceMS * MSR38 + PriceMS * MSR43
                Etiquettes = 1.43

                If Row = 2 Then
                    VisAP = 8 * MSR41
                Else
                    VisAP = 16 * MSR41
                End If

                ' Straight units count the face screws as the U-shaped case does but with one more
                ' per side, plus 14 per row beyond the first. Example: TubeFace 16 with Row 4
                ' gives 28 + 42 = 70 screws, priced at MSR38 with CoatingES, otherwise at MSR46.
                VisTek = (((Int(((TubeFace - 1) * 2.125 + 2.125 - 0.188 - 0.75) / 8 + 0.5) + 2) * 2 + 2) * 2 + (6 * (Row - 1) + 4 * ((Row - 1) + (Row - 1)))) * IIf(CoatingES, MSR38, MSR46)
            End If


            ' EtiAncrage must be taken from the anchor count before the next line turns Ancrage15
            ' into a price. Ancrage075 likewise becomes a price, so from here both hold money, not
            ' counts.
            EtiAncrage = Ancrage15 * MSR26
            Ancrage15 = Ancrage15 * PriceMSL
            Ancrage075 = Ancrage075 * CV2

            If CoatingSS Then
                Caps = NbrAir * MSR50
            Else
                Caps = 0
            End If

            ' ComputedLength keeps the whole part of the full length and divides it by 12 into an
            ' Integer, which rounds halves to even. Example: 100.6 gives "100." and then 100, and
            ' 100 / 12 = 8.33 gives 8; 150 gives 12.5, which becomes 12. CStr uses the current
            ' culture, so where the decimal separator is not ".", the first branch is taken and
            ' CInt rounds the length instead of dropping its fraction.
            If InStr(1, CStr(Passes * Length), ".") = 0 Then
                ComputedLength = CInt(Passes * Length) / 12
            Else
                ComputedLength = CInt(Left(Passes * Length, InStr(1, CStr(Passes * Length), "."))) / 12
            End If

            TubeCount = NbrAir

            'Calculate the assembly time
            WT = SuggArray(ComputedLength, TubeCount) * NbrAir / 60

            ' For U-shaped units, a DistCoil over 48 adds 1.5 and multiplies by 2 or 1.5, a
            ' DistCoil over 24 multiplies by 1.5 or just adds 1.5, and smaller values multiply by
            ' 1.5 or leave WT alone. The larger step applies when (Length + 10) / 12 exceeds 7,
            ' that is, a half length above 74.
            If UShaped Then
                If DistCoil > 48 Then
                    If ((Length + 10) / 12) > 7 Then WT = (WT + 1.5) * 2 Else WT = (WT + 1.5) * 1.5
                ElseIf DistCoil > 24 Then
                    If ((Length + 10) / 12) > 7 Then WT = (WT + 1.5) * 1.5 Else WT = WT + 1.5
                Else
                    If ((Length + 10) / 12) > 7 Then WT = WT * 1.5
                End If
            End If

            'Add 200$ if is dirty profile
            If DP = True Then Kit = Kit + 200

            'Ajoute le prix d'échangeur de chaleur pas plus que 145 * 145
            If T1f < 145 And T3f < 145 Then
                If TubeFace < 65 Then
                    If UShaped Then
                        If (Passes * Length) <= 240 Then
                            price += Kit + Tubeail + Silicone + Freon * 1.41 + Ubend + UbendST + Tubeweld + XTube + Coating + 0.85 * WT * MSR51
                            price = price + Ancrage15 + Ancrage075 + EtiAncrage + Etiquettes + VisAP + VisTek + EyeBolt + VisHex + Vis + 5 + Caps
                        Else
                            price = 999999
                        End If
                    Else
                        If Length <= 240 Then
                            price += Kit + Tubeail + Silicone + Freon * 1.41 + Ubend + UbendST + Tubeweld + Coating + 0.85 * WT * MSR51
                            price = price + Ancrage15 + EtiAncrage + Etiquettes + VisAP + VisTek + EyeBolt + VisHex + Vis + 5 + Caps
                        Else
                            price = 999999
                        End If
                    End If

                Else
                    price = 999999
                End If
            Else
                price = 999999
            End If
            index = index + 1
        Loop While (index <= 2)

        ' Row 1 is rejected after the loop, whatever the passes computed.
        If Row = 1 Then price = 999999

        ' PriceAll keeps the raw cost for the sentinel tests and for the breakdown.
        Dim PriceAll As Double = price
        If PriceAll <> 999999 Then
            Dim R15 As Double
            R15 = IIf(Inter = False, 2.38095238095238, 2.64550264550265)

            ' Unlike subPrixMilazo, the marked-up cost is not rounded and the factor does not
            ' depend on VeriCode. Only the holiday-time term is rounded, summed over heat pipes,
            ' and then everything is scaled by ExchangeRate. Example: Inter False, Escompte 0,
            ' rate 1, cost 1000 and CoatingST 0 give 2380.95, then × 1.15 × 1.025 ≈ 2806.55.
            price = (((price * R15 * (1 - Escompte / 100)) + Math.Round(CoatingST * NbHeatPipes)) * ExchangeRate)
            Opéron = 1.15
            If PI2025 Then
                price = price * Opéron

            End If

        End If
        If PriceAll <> 999999 Then price = price * R12 ' OVERBURDEN

        ' These two tests run after all factors. A VeriCode that does not match turns even 999999
        ' into 999999999, and the last row of the breakdown shows this final value.
        If DistCoil > 60 Then price = 999999

        price = IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", price, 999999999)

        ' cost breakdown ---------------------------------------------------------------------------------------------------------
        ' The breakdown is only a record of the price: a folder or file that cannot be written
        ' leaves the computed price as it is.
        On Error Resume Next
        ' The breakdown goes to a fixed subfolder of the user's application-data folder, which is
        ' created on first use.
        Dim desiredDirectory As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Brivanix Pro")

        ' Check if the directory exists, if not, create it
        If Not IO.Directory.Exists(desiredDirectory) Then
            IO.Directory.CreateDirectory(desiredDirectory)
        End If

        ' Define your data
        Dim data As New List(Of (String, String)) From {
            ("=== INPUT PARAMETERS ===", ""),
            ("Length", Length.ToString()),
            ("TubeFace", TubeFace.ToString()),
            ("Row", Row.ToString()),
            ("T1f", T1f.ToString()),
            ("T3f", T3f.ToString()),
            ("fpi", fpi.ToString()),
            ("CoatingSS", CoatingSS.ToString()),
            ("CoatingES", CoatingES.ToString()),
            ("DP", DP.ToString()),
            ("Vert", Vert.ToString()),
            ("CoatingStainless", CoatingStainless.ToString()),
            ("UShaped", UShaped.ToString()),
            ("DistCoil", DistCoil.ToString()),
            ("Inter", Inter.ToString()),
            ("", ""),
            ("=== COST COMPONENTS ===", ""),
            ("Kit", Kit.ToString()),
            ("Tubeail", Tubeail.ToString()),
            ("Silicone", Silicone.ToString()),
            ("Freon", Freon.ToString()),
            ("Ubend", Ubend.ToString()),
            ("UbendST", UbendST.ToString()),
            ("Tubeweld", Tubeweld.ToString()),
            ("XTube", IIf(UShaped, XTube, 0).ToString()),
            ("Coating", Coating.ToString()),
            ("AssTime", (0.85 * WT * MSR51).ToString()),
            ("Ancrage15", Ancrage15.ToString()),
            ("Ancrage075", IIf(UShaped, Ancrage075, 0).ToString()),
            ("EtiAncrage", EtiAncrage.ToString()),
            ("Etiquettes", Etiquettes.ToString()),
            ("VisAP", IIf(Not UShaped, VisAP, 0).ToString()),
            ("VisTek", VisTek.ToString()),
            ("EyeBolt", EyeBolt.ToString()),
            ("VisHex", IIf(Not UShaped, VisHex, 0).ToString()),
            ("Vis", Vis.ToString()),
            ("Misc", "5"),
            ("Caps", Caps.ToString()),
            ("", ""),
            ("=== CALCULATIONS ===", ""),
            ("Total before adjustments", PriceAll.ToString()),
            ("Factor", IIf(Inter = False, 2.38095238095238, 2.64550264550265).ToString()),
            ("Escompte", Escompte.ToString()),
            ("CoatingST", CoatingST.ToString()),
            ("NbrHeatpipe", NbHeatPipes.ToString()),
            ("ExchangeRate", ExchangeRate.ToString()),
            ("PI2025", IIf(PI2025, Opéron, 1).ToString()),
            ("Total after adjustments", price.ToString())
        }

        ' Define the file path
        Dim filePath As String = IO.Path.Combine(desiredDirectory, "thermo_cost_breakdown.csv")

        ' Write the data into the CSV file
        Using writer As New IO.StreamWriter(filePath, False)
            ' Write the header
            writer.WriteLine("Name,Value")

            ' Write each row of data
            For Each record In data
                ' Values are written unquoted in the current culture's number format, so a
                ' culture that uses ',' as the decimal separator adds columns. The file is
                ' overwritten on every call, and its component rows hold the last pass's
                ' values.
                writer.WriteLine(String.Format("{0},{1}", record.Item1, record.Item2))
            Next
        End Using

        ' Cost breakdown ---------------------------------------------------------------------------------------------------------

        Return price

' Any runtime error before the breakdown returns 999999, such as an out-of-range table index.
L0:
        Return 999999

    End Function

    ''' <summary>
    ''' Prices a unit from height and width converted to inches, using a quadratic in section height
    ''' for each width. Tall units are split into sections of at most 96 inches, and the rounded
    ''' price of one section is multiplied by the section count. There is no error handler and no
    ''' early VeriCode gate here, and a code that does not match returns 0.
    ''' </summary>
    Public Function subPrixIPE6(ByVal HauteurMM As Double, ByVal SpacingMM As Double, ByVal sidesMM As Double, ByVal sideeMM As Double, Inter As Boolean, VeriCode As String) As Double


        '09-02-29, main prices changed
        Dim price As Double

        Dim Inches, Inches2, NumbC As Integer

        ' Height is rounded to whole inches. Width is rounded to two decimals by MMtoIN and then
        ' to a whole number by the Integer assignment. Example: 3000 mm gives 118.11, so 118, and
        ' 610 mm gives 24.02, so width 24.
        Inches = Math.Round(MMtoIN(HauteurMM), 0)
        Inches2 = MMtoIN(sidesMM)

        ' Example: 118 in gives Int(117.9999 / 96) + 1 = 2 sections of 59 in. An odd total splits
        ' at .5, which the Integer assignment rounds to even, so 119 gives two sections of 60.
        If Inches > 96 Then
            NumbC = Int((Inches - 0.0001) / 96) + 1
            Inches = Inches / NumbC
        Else
            NumbC = 1
        End If

        ' Only widths 24, 27, 34, 40, 48, 55, 67 and 79 have a formula. Any other width leaves
        ' price 0, which the markup step turns into Round(0.5 * ExchangeRate) times the section
        ' count, 0 when the rate is 1.
        Select Case Inches2
            Case 24 'Tested OK no scale
                price = ((((0.2228 * Inches ^ 2) + 25.93 * Inches + 907.3) / 0.8) - 0.5) / 1.6980146290491152
            Case 27 ' Tested OK no scale

                price = ((((0.2897 * Inches ^ 2) + 33.709 * Inches + 1179.5) / 0.8) - 0.5) / 1.6980146290491152
            Case 34 'All 24 lines

                price = ((((0.373 * Inches ^ 2) + 37.332 * Inches + 2580) / 0.8) - 0.5) / 1.6980146290491152
            Case 40 'All 24 lines

                price = ((((0.4965 * Inches ^ 2) + 49.495 * Inches + 3447.3) / 0.8) - 0.5) / 1.6980146290491152
            Case 48 ' Tested OK no scale

                price = ((((0.5464 * Inches ^ 2) + 79.342 * Inches + 3820.2) / 0.8) - 0.5) / 1.6980146290491152
                ' The test is an exact Double comparison, so only a spacing passed as 3.81 gets
                ' the 17 % reduction.
                If SpacingMM = 3.81 Then price = price * 0.83
            Case 55

                price = ((((0.9793 * Inches ^ 2) + 142.78 * Inches + 4102.9) / 0.8) - 0.5) / 1.6980146290491152
            Case 67 ' Tested OK

                price = ((((1.5954 * Inches ^ 2) + 134.76 * Inches + 5935.1) / 0.8) - 0.5) / 1.6980146290491152
            Case 79 'All 16 lines

                price = ((((1.8597 * Inches ^ 2) + 175.54 * Inches + 7760.8) / 0.8) - 0.5) / 1.6980146290491152
        End Select

        ' The minimum is tested on the height per section; after a split a section is at least 48
        ' in, since 97 in splits into two of 48.
        If Inches < 12 Then
            price = 999999
        Else
            ' The four IIf steps leave exactly one factor: each later line replaces R15 only when
            ' its condition holds, and together the conditions cover every combination of Inter
            ' and rate.
            Dim R15 As Double = IIf(Inter = False And ExchangeRate = 1, 2.34576589256392, 0)
            R15 = IIf(Inter = False And ExchangeRate <> 1, 2.42541838467136, R15)
            R15 = IIf(Inter = True And ExchangeRate = 1, 2.53678335870117, R15)
            R15 = IIf(Inter = True And ExchangeRate <> 1, 2.6123301985371, R15)
            ' This rounds the same way as subPrixMilazo: add 0.5, Math.Round in the quote
            ' currency, then multiply by the section count.
            price = NumbC * Math.Round(((price * IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", R15, 1)) * (1 - Escompte / 100) + 0.5) * ExchangeRate, 0)
        End If

        ' A VeriCode that does not match makes the result 0, including a 999999 from a short
        ' section, and the 1.066 factor keeps 0 at 0.
        price = IIf(VeriCode = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135", price, 0)

        'Ajuste d'opéron
        Dim Opéron As Double = 1.04
        Dim Overburden As Double = 1.025

        ' 1.04 * 1.025 = 1.066 is applied to every result except 999999, which stays as is.
        If price <> 999999 Then price = price * Opéron * Overburden

        Return price

    End Function

    ''' <summary>
    ''' Fills SuggArray for U-shaped units. FillCells(value, first length, last length, first count,
    ''' last count) writes every cell in those inclusive ranges. Lengths fall into four bands and
    ''' tube counts into bands of 20 up to 200, and each band's value applies to every tube.
    ''' Example: ComputedLength 20 and 78 tubes read 24.
    ''' </summary>
    Private Sub FillArray1()

        FillCells(23.5, 0, 5, 0, 19)
        FillCells(18.9, 0, 5, 20, 39)
        FillCells(17.9, 0, 5, 40, 59)
        FillCells(16.9, 0, 5, 60, 79)
        FillCells(16, 0, 5, 80, 99)

        FillCells(16, 0, 5, 100, 119)
        FillCells(16, 0, 5, 120, 200)

        FillCells(24.4, 6, 10, 0, 19)
        FillCells(18.8, 6, 10, 20, 39)
        FillCells(18, 6, 10, 40, 59)
        FillCells(17, 6, 10, 60, 79)
        FillCells(16.5, 6, 10, 80, 99)

        FillCells(16, 6, 10, 100, 119)
        FillCells(16, 6, 10, 120, 200)

        FillCells(25.4, 11, 15, 0, 19)
        FillCells(22.3, 11, 15, 20, 39)
        FillCells(18, 11, 15, 40, 59)
        FillCells(17, 11, 15, 60, 79)
        FillCells(16.5, 11, 15, 80, 99)

        FillCells(16, 11, 15, 100, 119)
        FillCells(16, 11, 15, 120, 200)

        FillCells(32.9, 16, 50, 0, 19)
        FillCells(28.2, 16, 50, 20, 39)
        FillCells(26, 16, 50, 40, 59)
        FillCells(24, 16, 50, 60, 79)
        FillCells(22, 16, 50, 80, 99)

        FillCells(20, 16, 50, 100, 119)
        FillCells(20, 16, 50, 120, 200)

    End Sub
    ''' <summary>
    ''' The straight table has ten tube-count bands up to 252; its values fall as the tube count
    ''' grows and rise with the length band. Example: ComputedLength 8 and 78 tubes read the cell
    ''' for lengths 6 to 10 and counts 60 to 79, which is 7.6.
    ''' </summary>
    Private Sub FillArray2()

        FillCells(16.7, 0, 5, 0, 19)
        FillCells(10, 0, 5, 20, 39)
        FillCells(6.5, 0, 5, 40, 59)
        FillCells(6.4, 0, 5, 60, 79)
        FillCells(6.4, 0, 5, 80, 99)
        FillCells(6.4, 0, 5, 100, 119)
        FillCells(5, 0, 5, 120, 139)
        FillCells(5, 0, 5, 140, 159)
        FillCells(4, 0, 5, 160, 179)
        FillCells(4, 0, 5, 180, 252)

        FillCells(23, 6, 10, 0, 19)
        FillCells(15, 6, 10, 20, 39)
        FillCells(7.6, 6, 10, 40, 59)
        FillCells(7.6, 6, 10, 60, 79)
        FillCells(6.4, 6, 10, 80, 99)
        FillCells(6.4, 6, 10, 100, 119)
        FillCells(6, 6, 10, 120, 139)
        FillCells(6, 6, 10, 140, 159)
        FillCells(6, 6, 10, 160, 179)
        FillCells(6, 6, 10, 180, 252)

        FillCells(26, 11, 15, 0, 19)
        FillCells(16, 11, 15, 20, 39)
        FillCells(15, 11, 15, 40, 59)
        FillCells(12, 11, 15, 60, 79)
        FillCells(10, 11, 15, 80, 99)
        FillCells(9.5, 11, 15, 100, 119)
        FillCells(9, 11, 15, 120, 139)
        FillCells(9, 11, 15, 140, 159)
        FillCells(9, 11, 15, 160, 179)
        FillCells(9, 11, 15, 180, 252)

        FillCells(32, 16, 50, 0, 19)
        FillCells(24, 16, 50, 20, 39)
        FillCells(20.4, 16, 50, 40, 59)
        FillCells(17.3, 16, 50, 60, 79)
        FillCells(17, 16, 50, 80, 99)
        FillCells(17, 16, 50, 100, 119)
        FillCells(15.5, 16, 50, 120, 139)
        FillCells(14, 16, 50, 140, 159)
        FillCells(13, 16, 50, 160, 179)
        FillCells(12, 16, 50, 180, 252)

    End Sub

    ''' <summary>
    ''' Each call sets the kit line M * Length + B for one (tube column, row) cell, with tube
    ''' columns 8 to 32 and even rows 2 to 8. Example: 8 tubes, 2 rows and Length 100 give 2.5502 *
    ''' 100 + 749.53 = 1004.55.
    ''' </summary>
    Private Sub FillArrayKitStraight()

        ' 8 lignes
        FillCellsKitStraight(2.5502, 749.53, 8, 2)
        FillCellsKitStraight(3.16, 753.66, 8, 4)
        FillCellsKitStraight(3.9446, 773.76, 8, 6)
        FillCellsKitStraight(4.3728, 779.17, 8, 8)

        ' 16 lignes
        FillCellsKitStraight(2.7982, 776.89, 16, 2)
        FillCellsKitStraight(3.5836, 783.87, 16, 4)
        FillCellsKitStraight(4.5347, 813.26, 16, 6)
        FillCellsKitStraight(5.1941, 826.85, 16, 8)

        ' 24 lignes
        FillCellsKitStraight(3.0727, 805.73, 24, 2)
        FillCellsKitStraight(4.0627, 813.15, 24, 4)
        FillCellsKitStraight(5.1512, 852.24, 24, 6)
        FillCellsKitStraight(5.9535, 870.19, 24, 8)

        ' 32 lignes
        FillCellsKitStraight(3.4386, 885.68, 32, 2)
        FillCellsKitStraight(4.7041, 908.05, 32, 4)
        FillCellsKitStraight(6.1004, 951.47, 32, 6)
        FillCellsKitStraight(7.2307, 975.16, 32, 8)

    End Sub

    ''' <summary>
    ''' Same layout as FillArrayKitStraight with other coefficients; subPrixThermo picks it when
    ''' CoatingStainless is True. Example: 8 tubes, 2 rows and Length 100 give 494.38 + 934.92 =
    ''' 1429.30.
    ''' </summary>
    Private Sub FillArrayKitStraightSS()

        ' 8 lignes
        FillCellsKitStraightSS(4.9438, 934.92, 8, 2)
        FillCellsKitStraightSS(6.2426, 963.32, 8, 4)
        FillCellsKitStraightSS(8.1321, 1043.1, 8, 6)
        FillCellsKitStraightSS(8.8111, 1082.06, 8, 8)

        ' 16 lignes
        FillCellsKitStraightSS(5.5715, 1015.26, 16, 2)
        FillCellsKitStraightSS(7.3064, 1050.45, 16, 4)
        FillCellsKitStraightSS(9.477, 1166.45, 16, 6)
        FillCellsKitStraightSS(10.6673, 1230.24, 16, 8)

        ' 24 lignes
        FillCellsKitStraightSS(6.2966, 1099.08, 24, 2)
        FillCellsKitStraightSS(8.5075, 1137.43, 24, 4)
        FillCellsKitStraightSS(11.002, 1282.42, 24, 6)
        FillCellsKitStraightSS(12.6123, 1353.53, 24, 8)

        ' 32 lignes
        FillCellsKitStraightSS(7.3471, 1351.71, 32, 2)
        FillCellsKitStraightSS(10.3111, 1438.34, 32, 4)
        FillCellsKitStraightSS(13.7406, 1592.79, 32, 6)
        FillCellsKitStraightSS(16.2153, 1686.73, 32, 8)
    End Sub

    ''' <summary>
    ''' Coating material lines read as M * Max(Length, 60) + B for each (tube column, row). Example:
    ''' 16 tubes, 4 rows and Length 100 give 1772.75 + 98.7 = 1871.45, and a Length of 40 is priced
    ''' as 60.
    ''' </summary>
    Private Sub FillArrayHeresiteSmallStraight()


        ' 8 lignes
        FillCellsHeresiteSmallStraight(7.9625, 44.1, 8, 2)
        FillCellsHeresiteSmallStraight(9.8, 54.6, 8, 4)
        FillCellsHeresiteSmallStraight(11.48, 64.05, 8, 6)
        FillCellsHeresiteSmallStraight(13.3175, 74.55, 8, 8)

        ' 16 lignes
        FillCellsHeresiteSmallStraight(14.42, 78.75, 16, 2)
        FillCellsHeresiteSmallStraight(17.7275, 98.7, 16, 4)
        FillCellsHeresiteSmallStraight(20.7725, 115.5, 16, 6)
        FillCellsHeresiteSmallStraight(24.115, 132.3, 16, 8)

        ' 24 lignes
        FillCellsHeresiteSmallStraight(20.86, 114.45, 24, 2)
        FillCellsHeresiteSmallStraight(25.655, 142.8, 24, 4)
        FillCellsHeresiteSmallStraight(30.0825, 165.9, 24, 6)
        FillCellsHeresiteSmallStraight(-5.8292, 2635.6, 24, 8)

        ' 32 lignes
        FillCellsHeresiteSmallStraight(27.3, 150.15, 32, 2)
        FillCellsHeresiteSmallStraight(33.6, 184.8, 32, 4)
        FillCellsHeresiteSmallStraight(2.2232, 2446.46, 32, 6)
        FillCellsHeresiteSmallStraight(0.4341, 2966.45, 32, 8)
    End Sub

    ''' <summary>
    ''' Big-unit material lines, read with the length floored at 180. Example: 8 tubes and 2 rows
    ''' give 12.7719 * 180 - 1517.06 ≈ 781.88.
    ''' </summary>
    Private Sub FillArrayHeresiteBigStraight()

        ' 8 lignes
        FillCellsHeresiteBigStraight(12.7719, -1517.06, 8, 2)
        FillCellsHeresiteBigStraight(13.8099, -1554.97, 8, 4)
        FillCellsHeresiteBigStraight(14.3289, -1523.15, 8, 6)
        FillCellsHeresiteBigStraight(14.2048, -1305.85, 8, 8)

        ' 16 lignes
        FillCellsHeresiteBigStraight(15.8972, -1516.38, 16, 2)
        FillCellsHeresiteBigStraight(17.3301, -1500.81, 16, 4)
        FillCellsHeresiteBigStraight(18.244, -1461.55, 16, 6)
        FillCellsHeresiteBigStraight(19.801, -1499.46, 16, 8)

        ' 24 lignes
        FillCellsHeresiteBigStraight(18.8984, -1485.92, 24, 2)
        FillCellsHeresiteBigStraight(20.9856, -1478.47, 24, 4)
        FillCellsHeresiteBigStraight(22.9375, -1556.32, 24, 6)
        FillCellsHeresiteBigStraight(24.3366, -1438.53, 24, 8)

        ' 32 lignes
        FillCellsHeresiteBigStraight(13.4263, 578.12, 32, 2)
        FillCellsHeresiteBigStraight(38.7219, -4836.18, 32, 4)
        FillCellsHeresiteBigStraight(18.3794, 554.43, 32, 6)
        FillCellsHeresiteBigStraight(20.3313, 672.22, 32, 8)
    End Sub


    ''' <summary>
    ''' Holiday-time lines read as M * Max(TubeFace, 8) + B, with B = 1400 / ExchangeRate in every
    ''' cell. Only the 24-tube rows 2, 4 and 6 add 5 or 7.5 per tube.
    ''' </summary>
    Private Sub FillArrayHTSmallStraight()

        ' 8 lignes
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 8, 2)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 8, 4)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 8, 6)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 8, 8)

        ' 16 lignes
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 16, 2)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 16, 4)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 16, 6)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 16, 8)

        ' 24 lignes
        FillCellsHTSmallStraight(5, 1400 / ExchangeRate, 24, 2)
        FillCellsHTSmallStraight(7.5, 1400 / ExchangeRate, 24, 4)
        FillCellsHTSmallStraight(7.5, 1400 / ExchangeRate, 24, 6)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 24, 8)

        ' 32 lignes
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 32, 2)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 32, 4)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 32, 6)
        FillCellsHTSmallStraight(0, 1400 / ExchangeRate, 32, 8)
    End Sub

    ''' <summary>
    ''' Big straight units get a flat 13000 in every cell, whatever TubeFace and the rate.
    ''' </summary>
    Private Sub FillArrayHTBigStraight()

        ' 8 lignes
        FillCellsHTBigStraight(0, 13000, 8, 2)
        FillCellsHTBigStraight(0, 13000, 8, 4)
        FillCellsHTBigStraight(0, 13000, 8, 6)
        FillCellsHTBigStraight(0, 13000, 8, 8)

        ' 16 lignes
        FillCellsHTBigStraight(0, 13000, 16, 2)
        FillCellsHTBigStraight(0, 13000, 16, 4)
        FillCellsHTBigStraight(0, 13000, 16, 6)
        FillCellsHTBigStraight(0, 13000, 16, 8)

        ' 24 lignes
        FillCellsHTBigStraight(0, 13000, 24, 2)
        FillCellsHTBigStraight(0, 13000, 24, 4)
        FillCellsHTBigStraight(0, 13000, 24, 6)
        FillCellsHTBigStraight(0, 13000, 24, 8)

        ' 32 lignes
        FillCellsHTBigStraight(0, 13000, 32, 2)
        FillCellsHTBigStraight(0, 13000, 32, 4)
        FillCellsHTBigStraight(0, 13000, 32, 6)
        FillCellsHTBigStraight(0, 13000, 32, 8)
    End Sub

    ''' <summary>
    ''' Each call sets D, M and B of D * L^2 + M * L + B for a tube column and row 2, 3 or 4, with L
    ''' the full length. Example: 8 tubes, 2 rows and L 120 give -106.56 + 481.42 + 713.19 ≈
    ''' 1088.04.
    ''' </summary>
    Private Sub FillArrayKitU()

        ' 8 lignes
        FillCellsKitU(-0.0074, 4.0118, 713.1863, 8, 2)
        FillCellsKitU(0, 2.2911, 804.94, 8, 3)
        FillCellsKitU(-0.0045, 4.1568, 767.0947, 8, 4)

        ' 16 lignes
        FillCellsKitU(-0.0067, 4.0063, 771.5675, 16, 2)
        FillCellsKitU(0, 2.615, 855.46, 16, 3)
        FillCellsKitU(-0.0054, 4.5707, 826.4677, 16, 4)

        ' 24 lignes
        FillCellsKitU(-0.0057, 3.9653, 832.0129, 24, 2)
        FillCellsKitU(0, 3.0035, 904.72, 24, 3)
        FillCellsKitU(-0.0044, 4.5148, 911.2225, 24, 4)

        ' 32 lignes
        FillCellsKitU(-0.0058, 4.2878, 931.1327, 32, 2)
        FillCellsKitU(0, 3.4136, 1035.24, 32, 3)
        FillCellsKitU(-0.0022, 4.2249, 1100.4087, 32, 4)

    End Sub

    ''' <summary>
    ''' Stainless counterpart of FillArrayKitU, picked when CoatingStainless is True. Example: 8
    ''' tubes, 2 rows and L 120 give -290.88 + 1254.71 + 558.30 ≈ 1522.13.
    ''' </summary>
    Private Sub FillArrayKitUSS()

        ' 8 lignes
        FillCellsKitUSS(-0.0202, 10.4559, 558.299, 8, 2)
        FillCellsKitUSS(0, 5.3846, 806.94, 8, 3)
        FillCellsKitUSS(-0.0153, 11.38, 647.4545, 8, 4)

        ' 16 lignes
        FillCellsKitUSS(-0.0203, 10.9939, 678.86, 16, 2)
        FillCellsKitUSS(0, 5.923, 940.4, 16, 3)
        FillCellsKitUSS(-0.0196, 13.0432, 765.38, 16, 4)

        ' 24 lignes
        FillCellsKitUSS(-0.0202, 11.592, 798.5149, 24, 2)
        FillCellsKitUSS(0, 6.5122, 1074.36, 24, 3)
        FillCellsKitUSS(-0.0198, 13.698, 940.5538, 24, 4)

        ' 32 lignes
        FillCellsKitUSS(-0.0237, 13.573, 1021.2817, 32, 2)
        FillCellsKitUSS(0, 7.4936, 1405.53, 32, 3)
        FillCellsKitUSS(-0.0217, 15.3788, 1303.8564, 32, 4)

    End Sub

    ''' <summary>
    ''' Coating material quadratics for U-shaped units, read into PC and PC2 at the same indices as
    ''' the kit. Example: 8 tubes, 2 rows and L 120 give 228.96 + 605.32 + 566.69 ≈ 1400.96.
    ''' </summary>
    Private Sub FillArrayHeresiteU()

        ' 8 lignes
        FillCellsHeresiteU(0.0159, 5.0443, 566.6863, 8, 2)
        FillCellsHeresiteU(0.0178, 5.6198, 590.4787, 8, 3)
        FillCellsHeresiteU(0.0193, 6.2574, 612.2465, 8, 4)

        ' 16 lignes
        FillCellsHeresiteU(0.0155, 11.5766, 634.041, 16, 2)
        FillCellsHeresiteU(0.0177, 12.8307, 668.406, 16, 3)
        FillCellsHeresiteU(0.0196, 14.1406, 700.3315, 16, 4)

        ' 24 lignes
        FillCellsHeresiteU(0.0567, 2.9902, 734.2031, 24, 2)
        FillCellsHeresiteU(0.0627, 2.8443, 904.6831, 24, 3)
        FillCellsHeresiteU(0.053, 6.7552, 829.6551, 24, 4)

        ' 32 lignes
        FillCellsHeresiteU(0.0058, 20.5876, 208.9917, 32, 2)
        FillCellsHeresiteU(0.0057, 22.4277, 320.3736, 32, 3)
        FillCellsHeresiteU(0.0059, 24.1196, 460.0306, 32, 4)

    End Sub


    ''' <summary>
    ''' D is 0 in every cell; M holds the value for small units and B the value for large units, and
    ''' subPrixThermo reads them directly as T15 and T151. For 8 and 16 tubes, rows 2 and 3 use 1400
    ''' / ExchangeRate and row 4 uses 1710, while 24 and 32 tubes use 13000 in both columns.
    ''' </summary>
    Private Sub FillArrayHTU()

        ' 8 lignes
        FillCellsHTU(0, 1400 / ExchangeRate, 3500, 8, 2)
        FillCellsHTU(0, 1400 / ExchangeRate, 3500, 8, 3)
        FillCellsHTU(0, 1710, 3500, 8, 4)

        ' 16 lignes
        FillCellsHTU(0, 1400 / ExchangeRate, 3500, 16, 2)
        FillCellsHTU(0, 1400 / ExchangeRate, 3500, 16, 3)
        FillCellsHTU(0, 1710, 3500, 16, 4)

        ' 24 lignes
        FillCellsHTU(0, 13000, 13000, 24, 2)
        FillCellsHTU(0, 13000, 13000, 24, 3)
        FillCellsHTU(0, 13000, 13000, 24, 4)

        ' 32 lignes
        FillCellsHTU(0, 13000, 13000, 32, 2)
        FillCellsHTU(0, 13000, 13000, 32, 3)
        FillCellsHTU(0, 13000, 13000, 32, 4)

    End Sub

    ''' <summary>
    ''' Writes Value into SuggArray over both inclusive ranges, so a later call overwrites any cells
    ''' it shares with an earlier one. An upper bound past 190 or 260 raises an index error.
    ''' </summary>
    Private Sub FillCells(ByVal Value As Double, _
                          ByVal Xmin As Integer, ByVal Xmax As Integer, _
                          ByVal Ymin As Integer, ByVal Ymax As Integer)

        Dim X, Y As Integer

        For X = Xmin To Xmax
            For Y = Ymin To Ymax
                SuggArray(X, Y) = Value
            Next Y
        Next X

    End Sub

    ''' <summary>
    ''' FillCellsKitStraight and the FillCells*Straight helpers below with the same signature all
    ''' write the same SuggArrayM and SuggArrayB cell at (tube column A, row C); the name only marks
    ''' which fill is calling.
    ''' </summary>
    Private Sub FillCellsKitStraight(ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B

    End Sub

    ''' <summary>
    ''' Each FillCellsMilazo call writes one (spacing * 100, width) cell in all eighteen
    ''' tables, and the arguments count by position, not by variable name. The eight rates after
    ''' LPS go to PPC, PP, PC, PCC, PPS, PPSC, PPBC and PPBCC. The next five go to PPBH, PPBHC,
    ''' TPS, TA and TM, followed by TB, Ratio, spacing and width. Example: the first call writes
    ''' HM 3000, HML 2642 and LPS 1200 at spacing 2.00 mm and width 600 mm.
    ''' </summary>
    Private Sub FillArrayMilazo()

        'Lists out rates
        Dim HeatPRRBillet2RowandHigher As Double = 2.6245
        Dim HeatPRRFinHotDipLong As Double = 2.2046
        Dim HeatCBBillet2RowandHigher As Double = 29.39
        Dim HeatCBBilletLongHotDip As Double = 18.76
        Dim HeatPCCBillet2RowandHigher As Double = 27.14
        Dim HeatPCCFinHotDipLong As Double = 12.35
        Dim HeatCShorterPBilletHotDip As Double = 26.76
        Dim HeatWBilletfor2Row As Double = 42.7001561
        ' HeatMHBilletCopperLinerST fills the PPBH slot and HeatMIBilletCopperLinerST the TM slot.
        ' A TM of 0 means the coating addition in subPrixMilazo has no fixed part for widths 600
        ' and 1200.
        Dim HeatMHBilletCopperLinerST As Integer = 35
        Dim HeatMHFinHotDipLongST As Double = 9.68
        Dim HeatMHHLCopperLinerBilletST As Double = 0.83
        Dim HeatBFCopperLinerBilletST As Double = 2.055
        Dim HeatMIBilletCopperLinerST As Integer = 0

        Dim HeatPRRBillet1Row2760 As Double = 3.1644
        Dim HeatPRRBillet1Row3000 As Double = 2.6245
        Dim HeatCBBillet1Row3000 As Double = 41.3
        Dim HeatCBBilletLongST2760 As Double = 30.02
        Dim HeatPCCFinHotDipLong2760 As Double = 48.26
        Dim HeatPCCBilletLong3000 As Double = 20.18
        Dim HeatCShorterPBilletST2760 As Double = 28.1
        Dim HeatWBilletfor1Row2760 As Double = 15.23
        Dim HeatMHBilletDM As Integer = 35
        Dim HeatMHFinHotDipLongDM As Double = 9.68
        Dim HeatMHHLCopperLinerBilletDM As Double = 0.92
        Dim HeatBFCopperLinerBilletDM As Double = 1.232
        ' TM, the fixed part of the coating addition, is 995 (HeatWA) for widths 700 and 1400, 912
        ' for 850 and 1700 and 934 for 1000 and 2000.
        Dim HeatWA As Integer = 995


        'Lists the rates for DM 2000 Line (3048mm)
        Dim HeatPRRBillet2RowandHigher2000ST As Double = 4.7691
        Dim HeatPRRFinHotDipLong3048 As Double = 3.9743
        Dim HeatCBBillet2RowandHigher3048 As Double = 57.64
        Dim HeatCBFinHotDipLong3048 As Double = 37.36
        Dim HeatPCCBillet2RowandHigher3048 As Double = 55.12
        Dim HeatPCCFinHotDipLong3048 As Double = 25.27
        Dim HeatCShorterPBilletHotDipfor2Row3048 As Double = 51.92
        Dim HeatWBillet2RowforDmLine3048 As Double = 31.23
        Dim HeatMHSplitter3048 As Integer = 35
        Dim HeatMHFinHotDipDM3048 As Double = 9.68
        Dim HeatMHHLSplitter3048 As Double = 1.08
        Dim HeatBFSplitter3048 As Double = 1.923
        Dim HeatWB2 As Integer = 912

        'Lists the rates for DM 2250 Line (3352mm)
        Dim HeatPRRBillet2RowandHigher2250ST As Double = 10.2582
        Dim HeatPRRBilletLong135stw2250 As Double = 8.5335
        Dim HeatCBBillet2RowandHigher135STW2250 As Double = 63.29
        Dim HeatCBBilletLong135STW2250 As Double = 42.65
        Dim HeatPCCBillet2RowandHigher135STW2250 As Double = 72.32
        Dim HeatPCCBilletLong135STW2250 As Double = 42.65
        Dim HeatCShorterPBilletHotDipfor2Row135stw2250 As Double = 71.42
        Dim HeatWBilletLong135STW2250 As Double = 38.67
        Dim HeatWBillet3106 As Integer = 35
        Dim HeatMHFinHotDip3106 As Double = 9.68
        Dim HeatMHHLSplitter3106 As Double = 1.3
        Dim HeatBFSplitter3106 As Double = 2.637
        Dim HeatWA5 As Integer = 934

        ' Column 9 to 16
        Dim HeatPRRBillet2RowandHigher96STW As Double = 32.91
        Dim HeatPRRBilletLong96STW As Double = 18.76
        Dim HeatCBBillet2RowandHigher96STW As Double = 39.18
        Dim HeatCBBilletLong96STW As Double = 27.92
        Dim HeatPCCBillet2RowandHigher96STW As Double = 54.73
        Dim HeatPCCBilletLong96STW As Double = 39.24
        Dim HeatCShorterPBilletHotDipfor2Row96stw As Double = 64.93
        Dim HeatWBilletLong96STW As Double = 41.64

        'Fills the relouries
        FillCellsMilazo(3000, 2642, 1200,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatCBBillet2RowandHigher, HeatCBBilletLongHotDip, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatCShorterPBilletHotDip, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 1, 200, 600)

        FillCellsMilazo(3000, 3000, 1200,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatCBBillet2RowandHigher, HeatCBBilletLongHotDip, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatCShorterPBilletHotDip, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 1, 250, 600)

        FillCellsMilazo(3000, 3000, 1400,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatCBBillet2RowandHigher, HeatCBBilletLongHotDip, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatCShorterPBilletHotDip, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 0.85, 300, 600)

        FillCellsMilazo(3000, 3000, 1800,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatCBBillet2RowandHigher, HeatCBBilletLongHotDip, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatCShorterPBilletHotDip, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 0.85, 415, 600)

        FillCellsMilazo(3000, 3000, 1800,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatCBBillet2RowandHigher, HeatCBBilletLongHotDip, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatCShorterPBilletHotDip, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 0.85, 465, 600)

        FillCellsMilazo(3000, 3000, 2000,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatCBBillet2RowandHigher, HeatCBBilletLongHotDip, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatCShorterPBilletHotDip, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 0.85, 630, 600)

        ' Width 700 starts at 2.00 mm with the lowest heights of its width, 2210 and 1854, so tall
        ' units at that spacing split into more sections.
        FillCellsMilazo(2210, 1854, 1200,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet1Row3000, HeatCBBilletLongST2760, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 1, 200, 700)

        FillCellsMilazo(3000, 2515, 1400,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet1Row3000, HeatCBBilletLongST2760, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 0.85, 315, 700)

        FillCellsMilazo(3000, 3000, 1400,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet1Row3000, HeatCBBilletLongST2760, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 0.85, 430, 700)

        FillCellsMilazo(3000, 3000, 1600,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet1Row3000, HeatCBBilletLongST2760, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 0.85, 530, 700)

        FillCellsMilazo(3000, 3000, 2000,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet1Row3000, HeatCBBilletLongST2760, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 0.85, 630, 700)

        FillCellsMilazo(1473, 1295, 1200,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatCBBillet2RowandHigher3048, HeatCBFinHotDipLong3048, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 1, 200, 850)

        FillCellsMilazo(1981, 1575, 1200,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatCBBillet2RowandHigher3048, HeatCBFinHotDipLong3048, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 1, 295, 850)

        FillCellsMilazo(2413, 1803, 1400,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatCBBillet2RowandHigher3048, HeatCBFinHotDipLong3048, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 1.25, 390, 850)

        FillCellsMilazo(2972, 2184, 1400,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatCBBillet2RowandHigher3048, HeatCBFinHotDipLong3048, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 0.85, 510, 850)

        FillCellsMilazo(3000, 2489, 2000,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatCBBillet2RowandHigher3048, HeatCBFinHotDipLong3048, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 0.85, 630, 850)

        FillCellsMilazo(1194, 1041, 1200,
                       HeatPRRBillet2RowandHigher2250ST, HeatPRRBilletLong135stw2250, HeatCBBillet2RowandHigher135STW2250, HeatCBBilletLong135STW2250, HeatPCCBillet2RowandHigher135STW2250, HeatPCCBilletLong135STW2250, HeatCShorterPBilletHotDipfor2Row135stw2250, HeatWBilletLong135STW2250,
                       HeatWBillet3106, HeatMHFinHotDip3106, HeatMHHLSplitter3106, HeatBFSplitter3106, HeatWA5,
                       0, 1, 250, 1000)

        FillCellsMilazo(1956, 1448, 1200,
                       HeatPRRBillet2RowandHigher2250ST, HeatPRRBilletLong135stw2250, HeatCBBillet2RowandHigher135STW2250, HeatCBBilletLong135STW2250, HeatPCCBillet2RowandHigher135STW2250, HeatPCCBilletLong135STW2250, HeatCShorterPBilletHotDipfor2Row135stw2250, HeatWBilletLong135STW2250,
                       HeatWBillet3106, HeatMHFinHotDip3106, HeatMHHLSplitter3106, HeatBFSplitter3106, HeatWA5,
                       0, 1.25, 440, 1000)

        FillCellsMilazo(2667, 1778, 1500,
                       HeatPRRBillet2RowandHigher2250ST, HeatPRRBilletLong135stw2250, HeatCBBillet2RowandHigher135STW2250, HeatCBBilletLong135STW2250, HeatPCCBillet2RowandHigher135STW2250, HeatPCCBilletLong135STW2250, HeatCShorterPBilletHotDipfor2Row135stw2250, HeatWBilletLong135STW2250,
                       HeatWBillet3106, HeatMHFinHotDip3106, HeatMHHLSplitter3106, HeatBFSplitter3106, HeatWA5,
                       0, 1, 630, 1000)


        ' From width 1200 on, the PC and PCC slots take values from the column 9 to 16 group, a
        ' different pair for each width. Width 1200 also takes its PPBC value from the width-700
        ' group.
        FillCellsMilazo(2083, 1753, 1400,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatPRRBillet2RowandHigher96STW, HeatPRRBilletLong96STW, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatWBilletfor1Row2760, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 0.85, 300, 1200)

        FillCellsMilazo(2870, 2235, 1800,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatPRRBillet2RowandHigher96STW, HeatPRRBilletLong96STW, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatWBilletfor1Row2760, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 0.85, 465, 1200)

        FillCellsMilazo(3000, 2540, 2000,
                       HeatPRRBillet2RowandHigher, HeatPRRFinHotDipLong, HeatPRRBillet2RowandHigher96STW, HeatPRRBilletLong96STW, HeatPCCBillet2RowandHigher, HeatPCCFinHotDipLong, HeatWBilletfor1Row2760, HeatWBilletfor2Row,
                       HeatMHBilletCopperLinerST, HeatMHFinHotDipLongST, HeatMHHLCopperLinerBilletST, HeatBFCopperLinerBilletST, HeatMIBilletCopperLinerST,
                       0, 0.85, 630, 1200)

        FillCellsMilazo(1093, 914, 1200,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet2RowandHigher96STW, HeatCBBilletLong96STW, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 1, 200, 1400)

        FillCellsMilazo(1500, 1219, 1400,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet2RowandHigher96STW, HeatCBBilletLong96STW, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 0.85, 315, 1400)

        FillCellsMilazo(1905, 1448, 1400,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet2RowandHigher96STW, HeatCBBilletLong96STW, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 0.85, 430, 1400)

        FillCellsMilazo(2261, 1575, 1600,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet2RowandHigher96STW, HeatCBBilletLong96STW, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 0.85, 530, 1400)

        FillCellsMilazo(2565, 1778, 2000,
                       HeatPRRBillet1Row2760, HeatPRRBillet1Row3000, HeatCBBillet2RowandHigher96STW, HeatCBBilletLong96STW, HeatPCCFinHotDipLong2760, HeatPCCBilletLong3000, HeatCShorterPBilletST2760, HeatWBilletfor1Row2760,
                       HeatMHBilletDM, HeatMHFinHotDipLongDM, HeatMHHLCopperLinerBilletDM, HeatBFCopperLinerBilletDM, HeatWA,
                       0, 0.85, 630, 1400)


        FillCellsMilazo(737, 610, 1200,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatPCCBillet2RowandHigher96STW, HeatPCCBilletLong96STW, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 1, 200, 1700)

        FillCellsMilazo(965, 787.4, 1200,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatPCCBillet2RowandHigher96STW, HeatPCCBilletLong96STW, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 1, 295, 1700)

        FillCellsMilazo(1168, 864, 1400,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatPCCBillet2RowandHigher96STW, HeatPCCBilletLong96STW, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 0.85, 390, 1700)

        FillCellsMilazo(1397, 1041, 1400,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatPCCBillet2RowandHigher96STW, HeatPCCBilletLong96STW, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 0.85, 510, 1700)

        FillCellsMilazo(1803, 1168, 2000,
                       HeatPRRBillet2RowandHigher2000ST, HeatPRRFinHotDipLong3048, HeatPCCBillet2RowandHigher96STW, HeatPCCBilletLong96STW, HeatPCCBillet2RowandHigher3048, HeatPCCFinHotDipLong3048, HeatCShorterPBilletHotDipfor2Row3048, HeatWBillet2RowforDmLine3048,
                       HeatMHSplitter3048, HeatMHFinHotDipDM3048, HeatMHHLSplitter3048, HeatBFSplitter3048, HeatWB2,
                       0, 0.85, 630, 1700)

        FillCellsMilazo(559, 483, 1200,
                       HeatPRRBillet2RowandHigher2250ST, HeatPRRBilletLong135stw2250, HeatCShorterPBilletHotDipfor2Row96stw, HeatWBilletLong96STW, HeatPCCBillet2RowandHigher135STW2250, HeatPCCBilletLong135STW2250, HeatCShorterPBilletHotDipfor2Row135stw2250, HeatWBilletLong135STW2250,
                       HeatWBillet3106, HeatMHFinHotDip3106, HeatMHHLSplitter3106, HeatBFSplitter3106, HeatWA5,
                       0, 1, 250, 2000)

        FillCellsMilazo(889, 635, 1200,
                       HeatPRRBillet2RowandHigher2250ST, HeatPRRBilletLong135stw2250, HeatCShorterPBilletHotDipfor2Row96stw, HeatWBilletLong96STW, HeatPCCBillet2RowandHigher135STW2250, HeatPCCBilletLong135STW2250, HeatCShorterPBilletHotDipfor2Row135stw2250, HeatWBilletLong135STW2250,
                       HeatWBillet3106, HeatMHFinHotDip3106, HeatMHHLSplitter3106, HeatBFSplitter3106, HeatWA5,
                       0, 1.25, 440, 2000)

        FillCellsMilazo(1219, 787, 1500,
                       HeatPRRBillet2RowandHigher2250ST, HeatPRRBilletLong135stw2250, HeatCShorterPBilletHotDipfor2Row96stw, HeatWBilletLong96STW, HeatPCCBillet2RowandHigher135STW2250, HeatPCCBilletLong135STW2250, HeatCShorterPBilletHotDipfor2Row135stw2250, HeatWBilletLong135STW2250,
                       HeatWBillet3106, HeatMHFinHotDip3106, HeatMHHLSplitter3106, HeatBFSplitter3106, HeatWA5,
                       0, 1.25, 630, 2000)

    End Sub

    'This sub fills relouries in the array
    Private Sub FillCellsMilazo(ByVal HM As Double, ByVal HML As Double, ByVal LPS As Double,
                               ByVal PPC As Double, ByVal PP As Double, ByVal PC As Double, ByVal PCC As Double, ByVal PPS As Double, ByVal PPSC As Double, ByVal PPBC As Double, ByVal PPBCC As Double,
                               ByVal PPBH As Double, ByVal PPBHC As Double,
                               ByVal TPS As Double, ByVal TA As Double, ByVal TM As Double, ByVal TB As Double,
                               ByVal Ratio As Double,
                               ByVal SpacingMM As Double, ByVal sidesMM As Double)

        'Write the value into the Array
        SuggArrayHM(SpacingMM, sidesMM) = HM
        ' SpacingMM here is already in hundredths (200, 295 and so on), matching SpacingMM * 100
        ' in subPrixMilazo. Double indices are rounded to Integer, and 787.4 (the HML value of one
        ' row) is a value, not an index.
        SuggArrayHML(SpacingMM, sidesMM) = HML
        SuggArrayLPS(SpacingMM, sidesMM) = LPS
        SuggArrayPPC(SpacingMM, sidesMM) = PPC
        SuggArrayPP(SpacingMM, sidesMM) = PP
        SuggArrayPC(SpacingMM, sidesMM) = PC
        SuggArrayPCC(SpacingMM, sidesMM) = PCC
        SuggArrayPPS(SpacingMM, sidesMM) = PPS
        SuggArrayPPSC(SpacingMM, sidesMM) = PPSC
        SuggArrayPPBC(SpacingMM, sidesMM) = PPBC
        SuggArrayPPBCC(SpacingMM, sidesMM) = PPBCC
        SuggArrayPPBH(SpacingMM, sidesMM) = PPBH
        SuggArrayPPBHC(SpacingMM, sidesMM) = PPBHC
        SuggArrayTPS(SpacingMM, sidesMM) = TPS
        SuggArrayTA(SpacingMM, sidesMM) = TA
        SuggArrayTM(SpacingMM, sidesMM) = TM
        SuggArrayTB(SpacingMM, sidesMM) = TB
        SuggArrayRatio(SpacingMM, sidesMM) = Ratio
    End Sub
    Private Sub FillCellsKitStraightSS(ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub
    Private Sub FillCellsHeresiteSmallStraight(ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub
    Private Sub FillCellsHeresiteBigStraight(ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub
    Private Sub FillCellsHTSmallStraight(ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub
    Private Sub FillCellsHTBigStraight(ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub
    ''' <summary>
    ''' The D, M, B helpers write all three coefficient tables at (tube column A, row C), replacing
    ''' whatever the previous fill left there.
    ''' </summary>
    Private Sub FillCellsKitU(ByVal D As Double, ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayD(A, C) = D
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub
    Private Sub FillCellsKitUSS(ByVal D As Double, ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayD(A, C) = D
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub
    Private Sub FillCellsHeresiteU(ByVal D As Double, ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayD(A, C) = D
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub
    Private Sub FillCellsHTU(ByVal D As Double, ByVal M As Double, ByVal B As Double, ByVal A As Integer, ByVal C As Integer)
        SuggArrayD(A, C) = D
        SuggArrayM(A, C) = M
        SuggArrayB(A, C) = B
    End Sub

    ''' <summary>
    ''' Converts by 0.03937 inches per millimetre and rounds to two decimals. Example: 610 mm gives
    ''' 24.0157, returned as 24.02.
    ''' </summary>
    Private Function MMtoIN(ByVal MM As Double) As Double

        Dim I As Double
        I = Math.Round(MM * 0.03937, 2)

        Return I

    End Function

    ''' <summary>
    ''' Inverse of MMtoIN, also rounded to two decimals. Example: 24 in gives 609.6.
    ''' </summary>
    Private Function INtoMM(ByVal Inch As Double) As Double

        Dim I As Double
        I = Math.Round(Inch / 0.03937, 2)

        Return I

    End Function

    Public Function Version() As String

        Version = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " Rev." & My.Application.Info.Version.Revision

    End Function

    ''' <summary>
    ''' Fills the factor tables; subPrixThermo calls it on every pricing call before PA reads
    ''' CorWeight. CorWeight rises with fin density (first index) and with row count (second index).
    ''' </summary>
    Sub InitFacteurs()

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

        CorWeight(0, 2) = 0.41
        CorWeight(0, 3) = 0.54
        CorWeight(0, 4) = 0.72
        CorWeight(0, 5) = 0.87
        CorWeight(0, 6) = 1.04
        CorWeight(0, 7) = 1.19
        CorWeight(0, 8) = 1.35

        CorWeight(1, 2) = 0.42
        CorWeight(1, 3) = 0.57
        CorWeight(1, 4) = 0.77
        CorWeight(1, 5) = 0.92
        CorWeight(1, 6) = 1.12
        CorWeight(1, 7) = 1.28
        CorWeight(1, 8) = 1.45

        CorWeight(2, 2) = 0.44
        CorWeight(2, 3) = 0.61
        CorWeight(2, 4) = 0.8
        CorWeight(2, 5) = 0.97
        CorWeight(2, 6) = 1.17
        CorWeight(2, 7) = 1.34
        CorWeight(2, 8) = 1.52

        CorWeight(3, 2) = 0.45
        CorWeight(3, 3) = 0.63
        CorWeight(3, 4) = 0.82
        CorWeight(3, 5) = 1
        CorWeight(3, 6) = 1.21
        CorWeight(3, 7) = 1.39
        CorWeight(3, 8) = 1.58

    End Sub

    ''' <summary>
    ''' subPrixWheel has a Case for MolecularSieve3A and MolecularSieve4A only, so a Polymer unit
    ''' that is not sensible prices at 0.
    ''' </summary>
    Public Enum DesiccantType
        MolecularSieve3A
        MolecularSieve4A
        Polymer
    End Enum

End Class
