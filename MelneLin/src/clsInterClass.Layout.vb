' Fills the shared layout arrays on frm.Cls (HeaderVal, DetailsT1 to DetailsT4 and TabTitles) with
' text, position, colour, font size and rounded values; it draws nothing itself. The product
' choice in frm.ProductTypeHX1 (indexes 1 to 4) decides which caption, T label and colour goes to
' each of the four corners around the Wheel bitmap. It also decides which slice of DisplayedVar
' feeds each of DetailsT2 to DetailsT4. Caption text comes from frm.clsL.ReadValue keyed by
' frm.Langue, and unit labels come from VarUnit with MetricsUnits/ImperialUnits and from the
' airflow combo boxes on frm.MiniTabs1. Code reading these arrays sees only the latest call, since
' most of them are re-created on each call.
Imports System.Drawing.Drawing2D

Partial Public Class clsInterClass

#Region "Fill Layouts"

    ''' <summary>
    ''' DisplayedVar is read by position: 0 to 5 always, and 6 to 27 only for product index 1 to 4.
    ''' In that case it needs at least 28 elements, or an IndexOutOfRangeException stops the method
    ''' with the arrays only partly filled. Each element must convert to a number for Math.Round.
    ''' Metric or imperial labels and decimal places follow the VarUnit field throughout.
    ''' </summary>
    Public Sub FillLayout(ByVal DisplayedVar() As Object, ByVal Unit As UnitType)
        ' TitleY is the baseline for the header rows. Top corners sit at Y 120 for captions and
        ' 118 for T labels, and bottom corners at 260 and 258.
        Dim TitleY As Integer = 130
        ' SelectedIndex is zero-based but Choose below is one-based, so the first entry of each
        ' Choose list matches index 1. Index 0, -1 (no selection) or anything above 4 makes every
        ' Choose return Nothing and matches no Case.
        Dim WheelSample As Bitmap = My.Resources.Wheel, IntIndex As Integer = frm.ProductTypeHX1.SelectedIndex

        ':: Center the T1/T4
        Dim WheelX As Integer = (frm.Tab1Background.Width / 2) - (WheelSample.Width / 2) + 115
        ' Only the bitmap's width is needed, and it already went into WheelX, so the bitmap is
        ' disposed at once. WheelX is the wheel's left edge, placed so the wheel sits 115 px right
        ' of the background's centre. With a 900 px background and a 300 px wheel it is 450 - 150
        ' + 115 = 415. The "/" results are Doubles and are rounded to Integer on assignment.
        WheelSample.Dispose()

        ' Every write below goes to frm.Cls, so these arrays are shared state for whatever reads
        ' the layout afterwards.
        With frm.Cls

            ' ReDim without Preserve throws away the previous entries, so each HeaderVal and
            ' DetailsT slot starts from its default on every call. Slot 0 is never set here; only
            ' 1 to 8 carry data. Slots a branch below leaves untouched, such as DetailsT3(7) and
            ' (8) for index 1, stay at that default.
            ReDim .HeaderVal(8)
            ReDim .DetailsT1(8)
            ReDim .DetailsT2(8)
            ReDim .DetailsT3(8)
            ReDim .DetailsT4(8)

            ' Preserve keeps the old contents of TabTitles. Only slots 1 to 5 and 7 are
            ' overwritten below, so slots 6 and 8 keep whatever was stored there before.
            ReDim Preserve .TabTitles(8)

            '::T1

            'Header for T2
            .HeaderVal(1).Name = frm.clsL.ReadValue(frm.Langue.ToUpper(), IIf(IntIndex = 4, 37, 30))
            ' IIf is an ordinary function, so both ReadValue calls in it run and one result is
            ' dropped; the same holds for every argument of each Choose below. Header 1 is always
            ' top-left: with WheelX 415 it lands at X 230, Y 120. Its caption is entry 37 for
            ' index 4 and entry 30 otherwise, including index 0.
            .HeaderVal(1).X = WheelX - 185
            .HeaderVal(1).Y = TitleY - 10
            .HeaderVal(1).Color = Color.Firebrick
            .HeaderVal(1).FontSize = 12

            ' Header 2 is the bottom-right caption: entry 31 for index 1, 32 for index 2 and 3,
            ' and 40 for index 4.
            .HeaderVal(2).Name = Choose(IntIndex, frm.clsL.ReadValue(frm.Langue.ToUpper(), 31), frm.clsL.ReadValue(frm.Langue.ToUpper(), 32), frm.clsL.ReadValue(frm.Langue.ToUpper(), 32), frm.clsL.ReadValue(frm.Langue.ToUpper(), 40))
            .HeaderVal(2).X = WheelX + 200
            .HeaderVal(2).Y = TitleY + 130
            ' The corners share two colours, Firebrick and the blue 40, 83, 152. Index 1 gives
            ' Firebrick to top-left and top-right, index 2 and 3 to top-left and bottom-left, and
            ' index 4 to top-left and bottom-right. Each T label below repeats the colour of the
            ' caption in its corner.
            .HeaderVal(2).Color = IIf(IntIndex = 1 Or IntIndex = 2 Or IntIndex = 3, Color.FromArgb(255, 40, 83, 152), Color.Firebrick)
            .HeaderVal(2).FontSize = 12

            ' Header 3 is the bottom-left caption: entry 32 for index 1, 33 for index 2 and 3, and
            ' 38 for index 4.
            .HeaderVal(3).Name = Choose(IntIndex, frm.clsL.ReadValue(frm.Langue.ToUpper(), 32), frm.clsL.ReadValue(frm.Langue.ToUpper(), 33), frm.clsL.ReadValue(frm.Langue.ToUpper(), 33), frm.clsL.ReadValue(frm.Langue.ToUpper(), 38))
            .HeaderVal(3).X = WheelX - 185
            .HeaderVal(3).Y = TitleY + 130
            .HeaderVal(3).Color = IIf(IntIndex = 2 Or IntIndex = 3, Color.Firebrick, Color.FromArgb(255, 40, 83, 152))
            .HeaderVal(3).FontSize = 12

            ' Header 4 is the top-right caption: entry 33 for index 1, 31 for index 2 and 3, and
            ' 39 for index 4.
            .HeaderVal(4).Name = Choose(IntIndex, frm.clsL.ReadValue(frm.Langue.ToUpper(), 33), frm.clsL.ReadValue(frm.Langue.ToUpper(), 31), frm.clsL.ReadValue(frm.Langue.ToUpper(), 31), frm.clsL.ReadValue(frm.Langue.ToUpper(), 39))
            .HeaderVal(4).X = WheelX + 200
            .HeaderVal(4).Y = TitleY - 10
            .HeaderVal(4).Color = IIf(IntIndex = 1, Color.Firebrick, Color.FromArgb(255, 40, 83, 152))
            .HeaderVal(4).FontSize = 12

            ' Headers 5 to 8 are the larger T labels, each set a little apart from the caption in
            ' its corner. T1 is fixed top-left; with WheelX 415 it sits at X 415 - 192 + 165 =
            ' 388, Y 118.
            .HeaderVal(5).Name = "T1"
            .HeaderVal(5).X = WheelX - 192 + 165
            .HeaderVal(5).Y = TitleY - 12
            .HeaderVal(5).Color = Color.Firebrick
            .HeaderVal(5).FontSize = 14

            ' The bottom-right label reads T2 for index 1, T3 for index 2 and 3, and T4 for index
            ' 4. With WheelX 415 it sits at X 770.
            .HeaderVal(6).Name = Choose(IntIndex, "T2", "T3", "T3", "T4")
            .HeaderVal(6).X = WheelX + 185 + 170
            .HeaderVal(6).Y = TitleY + 128
            .HeaderVal(6).Color = IIf(IntIndex = 1 Or IntIndex = 2 Or IntIndex = 3, Color.FromArgb(255, 40, 83, 152), Color.Firebrick)
            .HeaderVal(6).FontSize = 14

            ' The bottom-left label reads T3 for index 1 and 4, and T4 for index 2 and 3.
            .HeaderVal(7).Name = Choose(IntIndex, "T3", "T4", "T4", "T3")
            .HeaderVal(7).X = WheelX - 185 + 155
            .HeaderVal(7).Y = TitleY + 128
            .HeaderVal(7).Color = IIf(IntIndex = 2 Or IntIndex = 3, Color.Firebrick, Color.FromArgb(255, 40, 83, 152))
            .HeaderVal(7).FontSize = 14

            ' The top-right label reads T4 for index 1 and T2 otherwise. So index 2 and 3 give T1,
            ' T2, T3, T4 clockwise from top-left, while index 1 and 4 each swap two of them.
            .HeaderVal(8).Name = Choose(IntIndex, "T4", "T2", "T2", "T2")
            .HeaderVal(8).X = WheelX + 192 + 160
            .HeaderVal(8).Y = TitleY - 12
            .HeaderVal(8).Color = IIf(IntIndex = 1, Color.Firebrick, Color.FromArgb(255, 40, 83, 152))
            .HeaderVal(8).FontSize = 14

            ' DetailsT1 takes DisplayedVar 0 to 5 for every product index, even one that matches
            ' no Case. Math.Round rounds a midpoint to the even neighbour, so 2.5 with no decimals
            ' gives 2 and 3.5 gives 4.
            .DetailsT1(1).Value = Math.Round(DisplayedVar(0), 0)
            ' Field 1 takes its unit text from an airflow combo box: the US one for index 4 and
            ' the general one for every other index. If that box has no selection, Units is
            ' Nothing. From field 2 onward, field n uses unit slot n - 1.
            .DetailsT1(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
            ' Every value is drawn in the same dark grey at alpha 200 and starts unhighlighted.
            .DetailsT1(1).Color = Color.FromArgb(200, 25, 25, 25)
            .DetailsT1(1).Highlight = False

            ' Fields 2, 3, 5 and 6 keep one decimal and fields 1 and 4 keep none. For example,
            ' 21.37 becomes 21.4 here, while 1234.6 in field 4 becomes 1235.
            .DetailsT1(2).Value = Math.Round(DisplayedVar(1), 1)
            ' VarUnit picks between the two label tables; any value other than Metric falls to
            ' ImperialUnits.
            .DetailsT1(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
            .DetailsT1(2).Color = Color.FromArgb(200, 25, 25, 25)
            .DetailsT1(2).Highlight = False

            .DetailsT1(3).Value = Math.Round(DisplayedVar(2), 1)
            .DetailsT1(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
            .DetailsT1(3).Color = Color.FromArgb(200, 25, 25, 25)
            .DetailsT1(3).Highlight = False

            .DetailsT1(4).Value = Math.Round(DisplayedVar(3), 0)
            .DetailsT1(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
            .DetailsT1(4).Color = Color.FromArgb(200, 25, 25, 25)
            .DetailsT1(4).Highlight = False

            .DetailsT1(5).Value = Math.Round(DisplayedVar(4), 1)
            .DetailsT1(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
            .DetailsT1(5).Color = Color.FromArgb(200, 25, 25, 25)
            .DetailsT1(5).Highlight = False

            .DetailsT1(6).Value = Math.Round(DisplayedVar(5), 1)
            .DetailsT1(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
            .DetailsT1(6).Color = Color.FromArgb(200, 25, 25, 25)
            .DetailsT1(6).Highlight = False

            '::T2/T3'
            Select Case IntIndex

                '5002/S
                Case 1

                    ' For index 1, DisplayedVar 6 to 13 fill all eight DetailsT2 fields, 14 to 19
                    ' fill six DetailsT3 fields, and 20 to 27 fill all eight DetailsT4 fields.
                    .DetailsT2(1).Value = Math.Round(DisplayedVar(6), 0)
                    ' IntIndex is 1 inside this branch, so the IIf always yields the general
                    ' airflow unit.
                    .DetailsT2(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT2(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(1).Highlight = False

                    .DetailsT2(2).Value = Math.Round(DisplayedVar(7), 1)
                    .DetailsT2(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT2(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(2).Highlight = False

                    .DetailsT2(3).Value = Math.Round(DisplayedVar(8), 1)
                    .DetailsT2(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT2(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(3).Highlight = False

                    .DetailsT2(4).Value = Math.Round(DisplayedVar(9), 0)
                    .DetailsT2(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT2(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(4).Highlight = False

                    .DetailsT2(5).Value = Math.Round(DisplayedVar(10), 1)
                    .DetailsT2(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT2(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(5).Highlight = False

                    .DetailsT2(6).Value = Math.Round(DisplayedVar(11), 1)
                    .DetailsT2(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT2(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(6).Highlight = False

                    ' Field 7 is a whole number in metric and keeps two decimals in imperial, so
                    ' 1234.567 gives 1235 in metric and 1234.57 in imperial.
                    .DetailsT2(7).Value = Math.Round(DisplayedVar(12), IIf(VarUnit = UnitType.Metric, 0, 2))
                    .DetailsT2(7).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(6), ImperialUnits(6))
                    .DetailsT2(7).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(7).Highlight = False

                    ' Field 8 is the reverse of field 7: one decimal in metric, none in imperial,
                    ' so 12.34 gives 12.3 or 12.
                    .DetailsT2(8).Value = Math.Round(DisplayedVar(13), IIf(VarUnit = UnitType.Metric, 1, 0))
                    .DetailsT2(8).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(7), ImperialUnits(7))
                    .DetailsT2(8).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(8).Highlight = False

                    ' DetailsT3 gets only six fields here, so its fields 7 and 8 keep the defaults
                    ' left by ReDim.
                    .DetailsT3(1).Value = Math.Round(DisplayedVar(14), 0)
                    .DetailsT3(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT3(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(1).Highlight = False

                    .DetailsT3(2).Value = Math.Round(DisplayedVar(15), 1)
                    .DetailsT3(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT3(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(2).Highlight = False

                    .DetailsT3(3).Value = Math.Round(DisplayedVar(16), 1)
                    .DetailsT3(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT3(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(3).Highlight = False

                    .DetailsT3(4).Value = Math.Round(DisplayedVar(17), 0)
                    .DetailsT3(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT3(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(4).Highlight = False

                    .DetailsT3(5).Value = Math.Round(DisplayedVar(18), 1)
                    .DetailsT3(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT3(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(5).Highlight = False

                    .DetailsT3(6).Value = Math.Round(DisplayedVar(19), 1)
                    .DetailsT3(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT3(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(6).Highlight = False

                    ' DetailsT4 takes the last group, 20 to 27, with the same rounding per field
                    ' as DetailsT2 above.
                    .DetailsT4(1).Value = Math.Round(DisplayedVar(20), 0)
                    .DetailsT4(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT4(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(1).Highlight = False

                    .DetailsT4(2).Value = Math.Round(DisplayedVar(21), 1)
                    .DetailsT4(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT4(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(2).Highlight = False

                    .DetailsT4(3).Value = Math.Round(DisplayedVar(22), 1)
                    .DetailsT4(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT4(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(3).Highlight = False

                    .DetailsT4(4).Value = Math.Round(DisplayedVar(23), 0)
                    .DetailsT4(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT4(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(4).Highlight = False

                    .DetailsT4(5).Value = Math.Round(DisplayedVar(24), 1)
                    .DetailsT4(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT4(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(5).Highlight = False

                    .DetailsT4(6).Value = Math.Round(DisplayedVar(25), 1)
                    .DetailsT4(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT4(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(6).Highlight = False

                    .DetailsT4(7).Value = Math.Round(DisplayedVar(26), IIf(VarUnit = UnitType.Metric, 0, 2))
                    .DetailsT4(7).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(6), ImperialUnits(6))
                    .DetailsT4(7).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(7).Highlight = False

                    .DetailsT4(8).Value = Math.Round(DisplayedVar(27), IIf(VarUnit = UnitType.Metric, 1, 0))
                    .DetailsT4(8).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(7), ImperialUnits(7))
                    .DetailsT4(8).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(8).Highlight = False

                    '5002/Al 'Combined panel
                Case 2, 3

                    ' Index 2 and 3 share one mapping: 6 to 13 go to DetailsT4 and 20 to 27 go to
                    ' DetailsT3, all eight fields each. 14 to 19 go to DetailsT2, so DetailsT2
                    ' fields 7 and 8 stay at their defaults.
                    .DetailsT4(1).Value = Math.Round(DisplayedVar(6), 0)
                    ' IntIndex is 2 or 3 here, so the general airflow unit is always chosen.
                    .DetailsT4(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT4(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(1).Highlight = False

                    .DetailsT4(2).Value = Math.Round(DisplayedVar(7), 1)
                    .DetailsT4(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT4(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(2).Highlight = False

                    .DetailsT4(3).Value = Math.Round(DisplayedVar(8), 1)
                    .DetailsT4(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT4(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(3).Highlight = False

                    .DetailsT4(4).Value = Math.Round(DisplayedVar(9), 0)
                    .DetailsT4(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT4(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(4).Highlight = False

                    .DetailsT4(5).Value = Math.Round(DisplayedVar(10), 1)
                    .DetailsT4(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT4(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(5).Highlight = False

                    .DetailsT4(6).Value = Math.Round(DisplayedVar(11), 1)
                    .DetailsT4(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT4(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(6).Highlight = False

                    .DetailsT4(7).Value = Math.Round(DisplayedVar(12), IIf(VarUnit = UnitType.Metric, 0, 2))
                    .DetailsT4(7).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(6), ImperialUnits(6))
                    .DetailsT4(7).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(7).Highlight = False

                    .DetailsT4(8).Value = Math.Round(DisplayedVar(13), IIf(VarUnit = UnitType.Metric, 1, 0))
                    .DetailsT4(8).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(7), ImperialUnits(7))
                    .DetailsT4(8).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(8).Highlight = False

                    ' The six-value group, 14 to 19, fills DetailsT2 fields 1 to 6.
                    .DetailsT2(1).Value = Math.Round(DisplayedVar(14), 0)
                    .DetailsT2(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT2(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(1).Highlight = False

                    .DetailsT2(2).Value = Math.Round(DisplayedVar(15), 1)
                    .DetailsT2(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT2(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(2).Highlight = False

                    .DetailsT2(3).Value = Math.Round(DisplayedVar(16), 1)
                    .DetailsT2(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT2(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(3).Highlight = False

                    .DetailsT2(4).Value = Math.Round(DisplayedVar(17), 0)
                    .DetailsT2(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT2(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(4).Highlight = False

                    .DetailsT2(5).Value = Math.Round(DisplayedVar(18), 1)
                    .DetailsT2(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT2(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(5).Highlight = False

                    .DetailsT2(6).Value = Math.Round(DisplayedVar(19), 1)
                    .DetailsT2(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT2(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(6).Highlight = False

                    ' The eight-value group, 20 to 27, fills all of DetailsT3.
                    .DetailsT3(1).Value = Math.Round(DisplayedVar(20), 0)
                    .DetailsT3(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT3(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(1).Highlight = False

                    .DetailsT3(2).Value = Math.Round(DisplayedVar(21), 1)
                    .DetailsT3(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT3(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(2).Highlight = False

                    .DetailsT3(3).Value = Math.Round(DisplayedVar(22), 1)
                    .DetailsT3(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT3(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(3).Highlight = False

                    .DetailsT3(4).Value = Math.Round(DisplayedVar(23), 0)
                    .DetailsT3(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT3(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(4).Highlight = False

                    .DetailsT3(5).Value = Math.Round(DisplayedVar(24), 1)
                    .DetailsT3(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT3(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(5).Highlight = False

                    .DetailsT3(6).Value = Math.Round(DisplayedVar(25), 1)
                    .DetailsT3(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT3(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(6).Highlight = False

                    .DetailsT3(7).Value = Math.Round(DisplayedVar(26), IIf(VarUnit = UnitType.Metric, 0, 2))
                    .DetailsT3(7).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(6), ImperialUnits(6))
                    .DetailsT3(7).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(7).Highlight = False

                    .DetailsT3(8).Value = Math.Round(DisplayedVar(27), IIf(VarUnit = UnitType.Metric, 1, 0))
                    .DetailsT3(8).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(7), ImperialUnits(7))
                    .DetailsT3(8).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(8).Highlight = False

                    'HRT 
                Case 4

                    ' Index 4 sends 6 to 13 to DetailsT4, as index 2 and 3 do, but swaps the other
                    ' two groups. 14 to 19 go to DetailsT3 and 20 to 27 go to DetailsT2.
                    .DetailsT4(1).Value = Math.Round(DisplayedVar(6), 0)
                    ' With IntIndex 4, every field 1 in this branch takes the US airflow unit.
                    .DetailsT4(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT4(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(1).Highlight = False

                    .DetailsT4(2).Value = Math.Round(DisplayedVar(7), 1)
                    .DetailsT4(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT4(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(2).Highlight = False

                    .DetailsT4(3).Value = Math.Round(DisplayedVar(8), 1)
                    .DetailsT4(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT4(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(3).Highlight = False

                    .DetailsT4(4).Value = Math.Round(DisplayedVar(9), 0)
                    .DetailsT4(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT4(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(4).Highlight = False

                    .DetailsT4(5).Value = Math.Round(DisplayedVar(10), 1)
                    .DetailsT4(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT4(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(5).Highlight = False

                    .DetailsT4(6).Value = Math.Round(DisplayedVar(11), 1)
                    .DetailsT4(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT4(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(6).Highlight = False

                    .DetailsT4(7).Value = Math.Round(DisplayedVar(12), IIf(VarUnit = UnitType.Metric, 0, 2))
                    .DetailsT4(7).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(6), ImperialUnits(6))
                    .DetailsT4(7).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(7).Highlight = False

                    .DetailsT4(8).Value = Math.Round(DisplayedVar(13), IIf(VarUnit = UnitType.Metric, 1, 0))
                    .DetailsT4(8).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(7), ImperialUnits(7))
                    .DetailsT4(8).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT4(8).Highlight = False

                    'Common
                    .DetailsT3(1).Value = Math.Round(DisplayedVar(14), 0)
                    ' The six-value group, 14 to 19, goes to DetailsT3, so DetailsT3 fields 7 and
                    ' 8 stay at their defaults.
                    .DetailsT3(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT3(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(1).Highlight = False

                    .DetailsT3(2).Value = Math.Round(DisplayedVar(15), 1)
                    .DetailsT3(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT3(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(2).Highlight = False

                    .DetailsT3(3).Value = Math.Round(DisplayedVar(16), 1)
                    .DetailsT3(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT3(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(3).Highlight = False

                    .DetailsT3(4).Value = Math.Round(DisplayedVar(17), 0)
                    .DetailsT3(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT3(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(4).Highlight = False

                    .DetailsT3(5).Value = Math.Round(DisplayedVar(18), 1)
                    .DetailsT3(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT3(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(5).Highlight = False

                    .DetailsT3(6).Value = Math.Round(DisplayedVar(19), 1)
                    .DetailsT3(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT3(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT3(6).Highlight = False

                    ' The eight-value group, 20 to 27, fills all of DetailsT2.
                    .DetailsT2(1).Value = Math.Round(DisplayedVar(20), 0)
                    .DetailsT2(1).Units = IIf(IntIndex <> 4, frm.MiniTabs1.genOAAirflowUnit.SelectedItem, frm.MiniTabs1.USOAAirflowUnit.SelectedItem)
                    .DetailsT2(1).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(1).Highlight = False

                    .DetailsT2(2).Value = Math.Round(DisplayedVar(21), 1)
                    .DetailsT2(2).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(1), ImperialUnits(1))
                    .DetailsT2(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(2).Highlight = False

                    .DetailsT2(3).Value = Math.Round(DisplayedVar(22), 1)
                    .DetailsT2(3).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(2), ImperialUnits(2))
                    .DetailsT2(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(3).Highlight = False

                    .DetailsT2(4).Value = Math.Round(DisplayedVar(23), 0)
                    .DetailsT2(4).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(3), ImperialUnits(3))
                    .DetailsT2(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(4).Highlight = False

                    .DetailsT2(5).Value = Math.Round(DisplayedVar(24), 1)
                    .DetailsT2(5).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .DetailsT2(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(5).Highlight = False

                    .DetailsT2(6).Value = Math.Round(DisplayedVar(25), 1)
                    .DetailsT2(6).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(5), ImperialUnits(5))
                    .DetailsT2(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(6).Highlight = False

                    .DetailsT2(7).Value = Math.Round(DisplayedVar(26), IIf(VarUnit = UnitType.Metric, 0, 2))
                    .DetailsT2(7).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(6), ImperialUnits(6))
                    .DetailsT2(7).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(7).Highlight = False

                    .DetailsT2(8).Value = Math.Round(DisplayedVar(27), IIf(VarUnit = UnitType.Metric, 1, 0))
                    .DetailsT2(8).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(7), ImperialUnits(7))
                    .DetailsT2(8).Color = Color.FromArgb(200, 25, 25, 25)
                    .DetailsT2(8).Highlight = False
            End Select

            '::HeaderTables (Col1,Col2,Col3) (Y pos, font, color)

            .TabTitles(1).Name = "Informations"
            ' The table headings use fixed pixel positions, not WheelX, so they do not move with
            ' the background width. There are two columns at X 270 and X 555, with rows at Y 45
            ' and 65. The heading and the version line sit above them at Y 20 and 24.
            .TabTitles(1).X = 270
            .TabTitles(1).Y = 20
            ' Alpha 150 draws these headings more faintly than the detail values, which use alpha
            ' 200.
            .TabTitles(1).Color = Color.FromArgb(150, 75, 75, 75)
            .TabTitles(1).FontSize = 12
            ' Or combines the two flags, so the heading is both underlined and bold.
            .TabTitles(1).FontStyle = FontStyle.Underline Or FontStyle.Bold

            ' Captions 19, 21 and 20 come from the language table. frm.Langue must not be Nothing:
            ' ToUpper on it throws a NullReferenceException, and that holds for every ReadValue
            ' call above as well.
            .TabTitles(2).Name = frm.clsL.ReadValue(frm.Langue.ToUpper(), 19)
            .TabTitles(2).X = 270
            .TabTitles(2).Y = 45
            .TabTitles(2).Color = Color.FromArgb(150, 25, 25, 25)
            .TabTitles(2).FontSize = 10
            .TabTitles(2).FontStyle = FontStyle.Bold

            .TabTitles(3).Name = frm.clsL.ReadValue(frm.Langue.ToUpper(), 21)
            .TabTitles(3).X = 270
            .TabTitles(3).Y = 65
            .TabTitles(3).Color = Color.FromArgb(150, 25, 25, 25)
            .TabTitles(3).FontSize = 10
            .TabTitles(3).FontStyle = FontStyle.Bold

            ' This is the only row caption not read from the language table, so it shows the same
            ' text in every language.
            .TabTitles(4).Name = "Customer:"
            .TabTitles(4).X = 555
            .TabTitles(4).Y = 45
            .TabTitles(4).Color = Color.FromArgb(150, 25, 25, 25)
            .TabTitles(4).FontSize = 10
            .TabTitles(4).FontStyle = FontStyle.Bold

            .TabTitles(5).Name = frm.clsL.ReadValue(frm.Langue.ToUpper(), 20)
            .TabTitles(5).X = 555
            .TabTitles(5).Y = 65
            .TabTitles(5).Color = Color.FromArgb(150, 25, 25, 25)
            .TabTitles(5).FontSize = 10
            .TabTitles(5).FontStyle = FontStyle.Bold

            ' Only "EN-US", in any letter case, picks the English text. Every other value gives
            ' the French one. Langue is upper-cased here, as for the captions above.
            .TabTitles(7).Name = String.Format(IIf(frm.Langue.ToUpper() = "EN-US", "Generated with V{0}", "Généré avec la V{0}"), FileSoftVersion)
            ' The version line sits at X 680, right of both columns, in a smaller italic font,
            ' with FileSoftVersion inserted at {0}.
            .TabTitles(7).X = 680
            .TabTitles(7).Y = 24
            .TabTitles(7).Color = Color.FromArgb(150, 25, 25, 25)
            .TabTitles(7).FontSize = 9
            .TabTitles(7).FontStyle = FontStyle.Italic

        End With
    End Sub

#End Region

End Class
