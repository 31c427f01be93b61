' Fills a table of footer cells from one of two late-bound result objects: ClsS when VarSeason is
' 1, ClsW otherwise. Each cell holds a value, unit text, background color, screen position and
' highlight flag. Option Strict Off is what allows members such as W1, qS or Weight to be read
' from parameters typed As Object. The model string and the Passive flag choose which values fill
' the first six cells. The cells that follow hold condensate, weight, the EATR and OACF pair and,
' when pricing is on, the price, factor, currency and exchange rate.
Option Strict Off
Option Explicit On

Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel
Imports Microsoft.VisualBasic.ApplicationServices
Imports prjClsHeatPipe.clsHeatPipe
Imports MelneLin.clsInterClass

Partial Public Class clsInterClass

    ''' <summary>
    ''' Rebuilds the footer table from scratch on each call. IIf evaluates both of its branches, so
    ''' members of both ClsS and ClsW are read for nearly every value. Both objects must therefore
    ''' be non-null and expose every member used here, or late binding fails at run time.
    ''' </summary>
    Sub FillFooterDetails(ClsS As Object, ClsW As Object)
        ' Background for the value cells. Its alpha of 200 out of 255 makes it mostly opaque.
        Dim BckFooterAddOn As Color = Color.FromArgb(200, 25, 25, 25)
        ' Background with a lower alpha, used only for the pricing text cells 12 to 14.
        Dim BckFooterText As Color = Color.FromArgb(125, 6, 35, 31)

        With frm.Cls
            ' ReDim without Preserve discards the previous table and creates indices 0 to 15. This
            ' method never sets indices 0 or 15, and cells 11 to 14 keep their default values when
            ' WithPrice is off.
            ReDim .TabFooterDetails(15)
            ' Only models whose name contains "-D-" can get the passive layout. Every other model
            ' falls through to the same efficiency and capacity layout that non-passive "-D-"
            ' models use.
            If ClsS.Model.indexof("-D-") <> -1 Then
                If ClsS.Passive = True Then
                    ' Difference of W1 and W2 from the selected object, scaled by 1000 in metric
                    ' or 7000 otherwise, then rounded to one decimal. For example, W1 0.012 and W2
                    ' 0.010 give 2.0 in metric or 14.0 in imperial.
                    .TabFooterDetails(1).Value = IIf(VarUnit = UnitType.Metric, Math.Round(IIf(VarSeason = 1, (ClsS.W1 - ClsS.W2) * 1000, (ClsW.W1 - ClsW.W2) * 1000), 1), Math.Round(IIf(VarSeason = 1, (ClsS.W1 - ClsS.W2) * 7000, (ClsW.W1 - ClsW.W2) * 7000), 1))
                    .TabFooterDetails(1).Color = BckFooterAddOn
                    ' Unit label is entry 4 of the metric or imperial unit table, matching the
                    ' scale factor chosen in the value line.
                    .TabFooterDetails(1).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(4), ImperialUnits(4))
                    .TabFooterDetails(1).X = 325
                    .TabFooterDetails(1).Y = 472
                    .TabFooterDetails(1).Highlight = False

                    ' RPM is rounded to two decimals. Its Units field is four spaces, so it takes
                    ' up width without showing any unit text.
                    .TabFooterDetails(2).Value = Math.Round(IIf(VarSeason = 1, ClsS.RPM, ClsW.RPM), 2)
                    .TabFooterDetails(2).Color = BckFooterAddOn
                    .TabFooterDetails(2).Units = "    "
                    .TabFooterDetails(2).X = 325
                    .TabFooterDetails(2).Y = 492
                    .TabFooterDetails(2).Highlight = False

                    ' In the passive layout, cells 3 to 6 carry empty text but still get
                    ' positions. This keeps the grid of two columns (X 325 and 383) by three rows
                    ' (Y 472, 492 and 512) complete.
                    .TabFooterDetails(3).Value = ""
                    .TabFooterDetails(3).Color = BckFooterAddOn
                    .TabFooterDetails(3).Units = ""
                    .TabFooterDetails(3).X = 325
                    .TabFooterDetails(3).Y = 512
                    .TabFooterDetails(3).Highlight = False

                    .TabFooterDetails(4).Value = ""
                    .TabFooterDetails(4).Color = BckFooterAddOn
                    .TabFooterDetails(4).Units = ""
                    .TabFooterDetails(4).X = 383
                    .TabFooterDetails(4).Y = 472
                    .TabFooterDetails(4).Highlight = False

                    .TabFooterDetails(5).Value = ""
                    .TabFooterDetails(5).Color = BckFooterAddOn
                    .TabFooterDetails(5).Units = ""
                    .TabFooterDetails(5).X = 383
                    .TabFooterDetails(5).Y = 492
                    .TabFooterDetails(5).Highlight = False

                    .TabFooterDetails(6).Value = ""
                    .TabFooterDetails(6).Color = BckFooterAddOn
                    .TabFooterDetails(6).Units = ""
                    .TabFooterDetails(6).X = 383
                    .TabFooterDetails(6).Y = 512
                    .TabFooterDetails(6).Highlight = False
                Else
                    ' Non-passive "-D-" models use exactly the same cells as all other models:
                    ' three percentages, each rounded to one decimal, in the left column.
                    .TabFooterDetails(1).Value = Math.Round(IIf(VarSeason = 1, ClsS.SEffec, ClsW.SEffec), 1)
                    .TabFooterDetails(1).Color = BckFooterAddOn
                    .TabFooterDetails(1).Units = "%"
                    .TabFooterDetails(1).X = 325
                    .TabFooterDetails(1).Y = 472
                    .TabFooterDetails(1).Highlight = False

                    .TabFooterDetails(2).Value = Math.Round(IIf(VarSeason = 1, ClsS.LEffec, ClsW.LEffec), 1)
                    .TabFooterDetails(2).Color = BckFooterAddOn
                    .TabFooterDetails(2).Units = "%"
                    .TabFooterDetails(2).X = 325
                    .TabFooterDetails(2).Y = 492
                    .TabFooterDetails(2).Highlight = False

                    .TabFooterDetails(3).Value = Math.Round(IIf(VarSeason = 1, ClsS.TEffec, ClsW.TEffec), 1)
                    .TabFooterDetails(3).Color = BckFooterAddOn
                    .TabFooterDetails(3).Units = "%"
                    .TabFooterDetails(3).X = 325
                    .TabFooterDetails(3).Y = 512
                    .TabFooterDetails(3).Highlight = False

                    ' In metric the value is used as is; otherwise it goes through KWtoBtuH, which
                    ' runs either way because IIf evaluates both branches. It is then divided by
                    ' 1000, rounded to two decimals in metric or to a whole number in imperial,
                    ' made positive and right-aligned in seven characters. For example, a metric
                    ' qS of -12.345 becomes -0.012345, rounds to -0.01 and shows as "   0.01".
                    .TabFooterDetails(4).Value = Math.Abs(Math.Round(IIf(VarSeason = 1, IIf(VarUnit = UnitType.Metric, ClsS.qS, ClsConvert.KWtoBtuH(ClsS.qS)), IIf(VarUnit = UnitType.Metric, ClsW.qS, ClsConvert.KWtoBtuH(ClsW.qS))) / 1000, IIf(VarUnit = UnitType.Metric, 2, 0))).ToString.PadLeft(7, " ")
                    .TabFooterDetails(4).Color = BckFooterAddOn
                    .TabFooterDetails(4).Units = ""
                    .TabFooterDetails(4).X = 383
                    .TabFooterDetails(4).Y = 472
                    .TabFooterDetails(4).Highlight = False

                    .TabFooterDetails(5).Value = Math.Abs(Math.Round(IIf(VarSeason = 1, IIf(VarUnit = UnitType.Metric, ClsS.qL, ClsConvert.KWtoBtuH(ClsS.qL)), IIf(VarUnit = UnitType.Metric, ClsW.qL, ClsConvert.KWtoBtuH(ClsW.qL))) / 1000, IIf(VarUnit = UnitType.Metric, 2, 0))).ToString.PadLeft(7, " ")
                    .TabFooterDetails(5).Color = BckFooterAddOn
                    .TabFooterDetails(5).Units = ""
                    .TabFooterDetails(5).X = 383
                    .TabFooterDetails(5).Y = 492
                    .TabFooterDetails(5).Highlight = False

                    .TabFooterDetails(6).Value = Math.Abs(Math.Round(IIf(VarSeason = 1, IIf(VarUnit = UnitType.Metric, ClsS.qT, ClsConvert.KWtoBtuH(ClsS.qT)), IIf(VarUnit = UnitType.Metric, ClsW.qT, ClsConvert.KWtoBtuH(ClsW.qT))) / 1000, IIf(VarUnit = UnitType.Metric, 2, 0))).ToString.PadLeft(7, " ")
                    .TabFooterDetails(6).Color = BckFooterAddOn
                    .TabFooterDetails(6).Units = ""
                    .TabFooterDetails(6).X = 383
                    .TabFooterDetails(6).Y = 512
                    .TabFooterDetails(6).Highlight = False
                End If
            Else
                ' This is the same layout as the non-passive branch above. A change to either copy
                ' must be made in the other as well, or models will display differently.
                .TabFooterDetails(1).Value = Math.Round(IIf(VarSeason = 1, ClsS.SEffec, ClsW.SEffec), 1)
                .TabFooterDetails(1).Color = BckFooterAddOn
                .TabFooterDetails(1).Units = "%"
                .TabFooterDetails(1).X = 325
                .TabFooterDetails(1).Y = 472
                .TabFooterDetails(1).Highlight = False

                .TabFooterDetails(2).Value = Math.Round(IIf(VarSeason = 1, ClsS.LEffec, ClsW.LEffec), 1)
                .TabFooterDetails(2).Color = BckFooterAddOn
                .TabFooterDetails(2).Units = "%"
                .TabFooterDetails(2).X = 325
                .TabFooterDetails(2).Y = 492
                .TabFooterDetails(2).Highlight = False

                .TabFooterDetails(3).Value = Math.Round(IIf(VarSeason = 1, ClsS.TEffec, ClsW.TEffec), 1)
                .TabFooterDetails(3).Color = BckFooterAddOn
                .TabFooterDetails(3).Units = "%"
                .TabFooterDetails(3).X = 325
                .TabFooterDetails(3).Y = 512
                .TabFooterDetails(3).Highlight = False

                .TabFooterDetails(4).Value = Math.Abs(Math.Round(IIf(VarSeason = 1, IIf(VarUnit = UnitType.Metric, ClsS.qS, ClsConvert.KWtoBtuH(ClsS.qS)), IIf(VarUnit = UnitType.Metric, ClsW.qS, ClsConvert.KWtoBtuH(ClsW.qS))) / 1000, IIf(VarUnit = UnitType.Metric, 2, 0))).ToString.PadLeft(7, " ")
                .TabFooterDetails(4).Color = BckFooterAddOn
                .TabFooterDetails(4).Units = ""
                .TabFooterDetails(4).X = 383
                .TabFooterDetails(4).Y = 472
                .TabFooterDetails(4).Highlight = False

                .TabFooterDetails(5).Value = Math.Abs(Math.Round(IIf(VarSeason = 1, IIf(VarUnit = UnitType.Metric, ClsS.qL, ClsConvert.KWtoBtuH(ClsS.qL)), IIf(VarUnit = UnitType.Metric, ClsW.qL, ClsConvert.KWtoBtuH(ClsW.qL))) / 1000, IIf(VarUnit = UnitType.Metric, 2, 0))).ToString.PadLeft(7, " ")
                .TabFooterDetails(5).Color = BckFooterAddOn
                .TabFooterDetails(5).Units = ""
                .TabFooterDetails(5).X = 383
                .TabFooterDetails(5).Y = 492
                .TabFooterDetails(5).Highlight = False

                .TabFooterDetails(6).Value = Math.Abs(Math.Round(IIf(VarSeason = 1, IIf(VarUnit = UnitType.Metric, ClsS.qT, ClsConvert.KWtoBtuH(ClsS.qT)), IIf(VarUnit = UnitType.Metric, ClsW.qT, ClsConvert.KWtoBtuH(ClsW.qT))) / 1000, IIf(VarUnit = UnitType.Metric, 2, 0))).ToString.PadLeft(7, " ")
                .TabFooterDetails(6).Color = BckFooterAddOn
                .TabFooterDetails(6).Units = ""
                .TabFooterDetails(6).X = 383
                .TabFooterDetails(6).Y = 512
                .TabFooterDetails(6).Highlight = False
            End If

            ' Cond is multiplied by 60 before any conversion, so the imperial figure is
            ' LitretoUSGAL of the already scaled value. A Cond of 0.05 gives 3.00 in metric.
            .TabFooterDetails(7).Value = Math.Round(IIf(VarSeason = 1, IIf(VarUnit = UnitType.Metric, ClsS.Cond * 60, ClsConvert.LitretoUSGAL(ClsS.Cond * 60)), IIf(VarUnit = UnitType.Metric, ClsW.Cond * 60, ClsConvert.LitretoUSGAL(ClsW.Cond * 60))), 2)
            .TabFooterDetails(7).Color = BckFooterAddOn
            ' Entry 9 of each unit table supplies the label for the scaled condensate value.
            .TabFooterDetails(7).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(9), ImperialUnits(9))
            .TabFooterDetails(7).X = 465
            .TabFooterDetails(7).Y = 458
            .TabFooterDetails(7).Highlight = False


            ' Weight is rounded to a whole number in both unit systems; in imperial, KGtoLB is
            ' applied before rounding.
            .TabFooterDetails(8).Value = Math.Round(IIf(VarSeason = 1, IIf(VarUnit = UnitType.Metric, ClsS.Weight, ClsConvert.KGtoLB(ClsS.Weight)), IIf(VarUnit = UnitType.Metric, ClsW.Weight, ClsConvert.KGtoLB(ClsW.Weight))), 0)
            .TabFooterDetails(8).Color = BckFooterAddOn
            .TabFooterDetails(8).Units = IIf(VarUnit = UnitType.Metric, MetricsUnits(8), ImperialUnits(8))
            .TabFooterDetails(8).X = 580
            .TabFooterDetails(8).Y = 510
            .TabFooterDetails(8).Highlight = False

            ' When EATR_OACF is off, cells 9 and 10 get empty strings instead of rounded numbers,
            ' so code reading Value must accept either kind. EATR keeps one decimal and OACF keeps
            ' two.
            .TabFooterDetails(9).Value = IIf(EATR_OACF, Math.Round(IIf(VarSeason = 1, ClsS.EATR, ClsW.EATR), 1), "")
            .TabFooterDetails(9).Color = BckFooterAddOn
            .TabFooterDetails(9).Units = ""
            .TabFooterDetails(9).X = 465
            .TabFooterDetails(9).Y = 510
            .TabFooterDetails(9).Highlight = False

            .TabFooterDetails(10).Value = IIf(EATR_OACF, Math.Round(IIf(VarSeason = 1, ClsS.OACF, ClsW.OACF), 2), "")
            .TabFooterDetails(10).Color = BckFooterAddOn
            .TabFooterDetails(10).Units = ""
            .TabFooterDetails(10).X = 530
            .TabFooterDetails(10).Y = 510
            .TabFooterDetails(10).Highlight = False


            If WithPrice Then
                ' A PriceHX1 exactly equal to 999999 is shown as seven asterisks instead of a
                ' number. Any other price is formatted with no decimals. Both forms are
                ' right-aligned to ten characters.
                .TabFooterDetails(11).Value = IIf(PriceHX1 = 999999.0F, "*******".PadLeft(10, " "), PriceHX1.ToString("0").PadLeft(10, " "))
                .TabFooterDetails(11).Color = BckFooterAddOn
                ' The price unit text is padded to four characters, so the cell always has a fixed
                ' width.
                .TabFooterDetails(11).Units = PriceUnHX1.PadRight(4)
                .TabFooterDetails(11).X = 580
                .TabFooterDetails(11).Y = 458
                .TabFooterDetails(11).Highlight = False

                ' Slots 12 and 13 show the price factor and currency chosen on the form.
                .TabFooterDetails(12).Value = My.Settings.PriceFactorHX1
                ' Cells 12 to 14 use the text background instead of the value background and are
                ' stacked at X 812, 20 units apart.
                .TabFooterDetails(12).Color = BckFooterText
                .TabFooterDetails(12).Units = " %"
                .TabFooterDetails(12).X = 812
                .TabFooterDetails(12).Y = 443
                .TabFooterDetails(12).Highlight = False

                ' Choose is one-based, so the stored currency index 0, 1 or 2 is shifted up by
                ' one. Any other index makes Choose return Nothing.
                .TabFooterDetails(13).Value = Choose(My.Settings.CurrencyHX1 + 1, "US", "CA", "EU")
                .TabFooterDetails(13).Color = BckFooterText
                .TabFooterDetails(13).Units = ""
                .TabFooterDetails(13).X = 812
                .TabFooterDetails(13).Y = 463
                .TabFooterDetails(13).Highlight = False

                ' Index 1 always gets a rate of 1. Otherwise the stored rate text has its dot
                ' replaced by DecimalSeparator so that CDbl parses it in the current culture, and
                ' the result is rounded to two decimals; "1.3456" becomes 1.35. Choose evaluates
                ' every argument, so both stored rates are parsed on every call, whichever
                ' currency is selected.
                .TabFooterDetails(14).Value = Choose(My.Settings.CurrencyHX1 + 1, Math.Round(CDbl(My.Settings.ExchUSD.Replace(".", DecimalSeparator)), 2), 1, Math.Round(CDbl(My.Settings.ExchEUR.Replace(".", DecimalSeparator)), 2))
                .TabFooterDetails(14).Color = BckFooterText
                .TabFooterDetails(14).Units = ""
                .TabFooterDetails(14).X = 812
                .TabFooterDetails(14).Y = 483
                .TabFooterDetails(14).Highlight = False
            End If

        End With
    End Sub


End Class
