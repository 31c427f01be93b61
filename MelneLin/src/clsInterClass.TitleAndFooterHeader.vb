' Builds the layout tables of text entries for a title block and a performance footer, where each
' entry holds a caption, an X/Y position, a colour, a font size and a font style. Both methods
' rebuild arrays held on frm.Cls from scratch and fill them from index 1, leaving index 0 at its
' default. FillTitleDetails sets five title slots with empty captions. FillFooterHeader picks its
' captions from the model, the passive flag, the unit system, the price option and the EATR/OACF
' option. It takes some captions from frm.clsL in the language named by frm.Langue.
Imports System.Drawing.Drawing2D
Imports MelneLin.ClsInterClass

Partial Public Class clsInterClass

    ''' <summary>
    ''' Title slots 1 and 2 share X=330 and slots 3 and 4 share X=511, each pair one row apart at
    ''' Y=45 and Y=65. Slot 5 is a larger bold Firebrick line at Y=81.
    ''' </summary>
    Public Sub FillTitleDetails()
        With frm.Cls
            ' ReDim without Preserve throws away any earlier entries, so every call starts from
            ' default values. Bound 8 gives nine slots (0 to 8), but only slots 1 to 5 are filled
            ' here.
            ReDim .TabTitleDetails(8)
            .TabTitleDetails(1).Name = ""
            .TabTitleDetails(1).X = 330
            .TabTitleDetails(1).Y = 45
            ' Alpha 150 makes this colour partly transparent, and slots 1 to 4 all share it.
            .TabTitleDetails(1).Color = Color.FromArgb(150, 6, 35, 31)
            .TabTitleDetails(1).FontSize = 10
            .TabTitleDetails(1).FontStyle = FontStyle.Regular
            .TabTitleDetails(2).Name = ""
            .TabTitleDetails(2).X = 330
            .TabTitleDetails(2).Y = 65
            .TabTitleDetails(2).Color = Color.FromArgb(150, 6, 35, 31)
            .TabTitleDetails(2).FontSize = 10
            .TabTitleDetails(2).FontStyle = FontStyle.Regular


            .TabTitleDetails(3).Name = ""
            .TabTitleDetails(3).X = 511
            .TabTitleDetails(3).Y = 45
            .TabTitleDetails(3).Color = Color.FromArgb(150, 6, 35, 31)
            .TabTitleDetails(3).FontSize = 10
            .TabTitleDetails(3).FontStyle = FontStyle.Regular
            .TabTitleDetails(4).Name = ""
            .TabTitleDetails(4).X = 511
            .TabTitleDetails(4).Y = 65
            .TabTitleDetails(4).Color = Color.FromArgb(150, 6, 35, 31)
            .TabTitleDetails(4).FontSize = 10
            .TabTitleDetails(4).FontStyle = FontStyle.Regular

            ' Slot 5 stands out from slots 1 to 4 by its size (20 instead of 10), its bold style
            ' and its solid colour.
            .TabTitleDetails(5).Name = ""
            .TabTitleDetails(5).X = 350
            .TabTitleDetails(5).Y = 81
            .TabTitleDetails(5).Color = Color.Firebrick
            .TabTitleDetails(5).FontSize = 20
            .TabTitleDetails(5).FontStyle = FontStyle.Bold
        End With
    End Sub
    ''' <summary>
    ''' The parameters have no declared type, so they are Object and late-bound; ClsS must expose
    ''' Model (a string) and Passive at run time. Captions depend on VarUnit, EATR_OACF and
    ''' WithPrice as they are when the call runs, so call this again after any of them changes.
    ''' </summary>
    Public Sub FillFooterHeader(ClsS, ClsW)
        With frm.Cls
            ' Bound 15 gives sixteen slots; slot 0 keeps its default value because filling starts
            ' at 1.
            ReDim .TabFooterHeader(15)

            .TabFooterHeader(1).Name = "Performance"
            .TabFooterHeader(1).X = 265
            .TabFooterHeader(1).Y = 438
            .TabFooterHeader(1).Color = Color.Firebrick
            .TabFooterHeader(1).FontSize = 11
            .TabFooterHeader(1).FontStyle = FontStyle.Bold

            ' The passive layout is used only when the model contains "-D-" and Passive is True.
            ' Every other case, including a "-D-" model that is not passive, gets the same
            ' Eff./unit/Sensible/Latent/Total captions. The positions are the same in both
            ' layouts, so only the text changes.
            If ClsS.Model.indexof("-D-") <> -1 Then
                ' In the passive layout, slots 2, 3 and 6 keep their places with empty captions,
                ' and rows 4 and 5 read "Water" and "RPM". Rows 4 to 6 sit at X=265, 20 pixels
                ' apart (Y 472, 492, 512).
                If ClsS.Passive = True Then
                    .TabFooterHeader(2).Name = ""
                    .TabFooterHeader(2).X = 340
                    .TabFooterHeader(2).Y = 455
                    .TabFooterHeader(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(2).FontSize = 10
                    .TabFooterHeader(2).FontStyle = FontStyle.Bold

                    .TabFooterHeader(3).Name = ""
                    .TabFooterHeader(3).X = 390
                    .TabFooterHeader(3).Y = 455
                    .TabFooterHeader(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(3).FontSize = 10
                    .TabFooterHeader(3).FontStyle = FontStyle.Bold

                    .TabFooterHeader(4).Name = "Water"
                    .TabFooterHeader(4).X = 265
                    .TabFooterHeader(4).Y = 472
                    .TabFooterHeader(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(4).FontSize = 10
                    .TabFooterHeader(4).FontStyle = FontStyle.Bold

                    .TabFooterHeader(5).Name = "RPM"
                    .TabFooterHeader(5).X = 265
                    .TabFooterHeader(5).Y = 492
                    .TabFooterHeader(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(5).FontSize = 10
                    .TabFooterHeader(5).FontStyle = FontStyle.Bold

                    .TabFooterHeader(6).Name = ""
                    .TabFooterHeader(6).X = 265
                    .TabFooterHeader(6).Y = 512
                    .TabFooterHeader(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(6).FontSize = 10
                    .TabFooterHeader(6).FontStyle = FontStyle.Bold
                Else
                    .TabFooterHeader(2).Name = "Eff."
                    .TabFooterHeader(2).X = 340
                    .TabFooterHeader(2).Y = 455
                    .TabFooterHeader(2).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(2).FontSize = 10
                    .TabFooterHeader(2).FontStyle = FontStyle.Bold

                    ' IIf evaluates both arguments, so MetricsUnits and ImperialUnits must each
                    ' have an index 10, whichever unit system is active.
                    .TabFooterHeader(3).Name = IIf(VarUnit = UnitType.Metric, MetricsUnits(10), ImperialUnits(10))
                    .TabFooterHeader(3).X = 390
                    .TabFooterHeader(3).Y = 455
                    .TabFooterHeader(3).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(3).FontSize = 10
                    .TabFooterHeader(3).FontStyle = FontStyle.Bold

                    .TabFooterHeader(4).Name = "Sensible"
                    .TabFooterHeader(4).X = 265
                    .TabFooterHeader(4).Y = 472
                    .TabFooterHeader(4).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(4).FontSize = 10
                    .TabFooterHeader(4).FontStyle = FontStyle.Bold

                    .TabFooterHeader(5).Name = "Latent"
                    .TabFooterHeader(5).X = 265
                    .TabFooterHeader(5).Y = 492
                    .TabFooterHeader(5).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(5).FontSize = 10
                    .TabFooterHeader(5).FontStyle = FontStyle.Bold

                    .TabFooterHeader(6).Name = "Total"
                    .TabFooterHeader(6).X = 265
                    .TabFooterHeader(6).Y = 512
                    .TabFooterHeader(6).Color = Color.FromArgb(200, 25, 25, 25)
                    .TabFooterHeader(6).FontSize = 10
                    .TabFooterHeader(6).FontStyle = FontStyle.Bold
                End If

            Else
                .TabFooterHeader(2).Name = "Eff."
                .TabFooterHeader(2).X = 340
                .TabFooterHeader(2).Y = 455
                .TabFooterHeader(2).Color = Color.FromArgb(200, 25, 25, 25)
                .TabFooterHeader(2).FontSize = 10
                .TabFooterHeader(2).FontStyle = FontStyle.Bold

                ' Same unit caption as the non-passive "-D-" branch; both units arrays are indexed
                ' here too.
                .TabFooterHeader(3).Name = IIf(VarUnit = UnitType.Metric, MetricsUnits(10), ImperialUnits(10))
                .TabFooterHeader(3).X = 390
                .TabFooterHeader(3).Y = 455
                .TabFooterHeader(3).Color = Color.FromArgb(200, 25, 25, 25)
                .TabFooterHeader(3).FontSize = 10
                .TabFooterHeader(3).FontStyle = FontStyle.Bold

                .TabFooterHeader(4).Name = "Sensible"
                .TabFooterHeader(4).X = 265
                .TabFooterHeader(4).Y = 472
                .TabFooterHeader(4).Color = Color.FromArgb(200, 25, 25, 25)
                .TabFooterHeader(4).FontSize = 10
                .TabFooterHeader(4).FontStyle = FontStyle.Bold

                .TabFooterHeader(5).Name = "Latent"
                .TabFooterHeader(5).X = 265
                .TabFooterHeader(5).Y = 492
                .TabFooterHeader(5).Color = Color.FromArgb(200, 25, 25, 25)
                .TabFooterHeader(5).FontSize = 10
                .TabFooterHeader(5).FontStyle = FontStyle.Bold

                .TabFooterHeader(6).Name = "Total"
                .TabFooterHeader(6).X = 265
                .TabFooterHeader(6).Y = 512
                .TabFooterHeader(6).Color = Color.FromArgb(200, 25, 25, 25)
                .TabFooterHeader(6).FontSize = 10
                .TabFooterHeader(6).FontStyle = FontStyle.Bold
            End If

            ' frm.Langue must not be Nothing, because ToUpper runs before the lookup. Keys 11 and
            ' 17 give the headings at (465, 438) and (580, 490).
            .TabFooterHeader(7).Name = frm.clsL.ReadValue(frm.Langue.ToUpper, 11)
            .TabFooterHeader(7).X = 465
            .TabFooterHeader(7).Y = 438
            .TabFooterHeader(7).Color = Color.Firebrick
            .TabFooterHeader(7).FontSize = 11
            .TabFooterHeader(7).FontStyle = FontStyle.Bold

            .TabFooterHeader(8).Name = frm.clsL.ReadValue(frm.Langue.ToUpper, 17)
            .TabFooterHeader(8).X = 580
            .TabFooterHeader(8).Y = 490
            .TabFooterHeader(8).Color = Color.Firebrick
            .TabFooterHeader(8).FontSize = 11
            .TabFooterHeader(8).FontStyle = FontStyle.Bold

            ' When EATR_OACF is off, slots 9 and 10 still get their positions and style, with
            ' empty captions, so the table keeps a fixed shape.
            .TabFooterHeader(9).Name = IIf(EATR_OACF = True, "EATR", "")
            .TabFooterHeader(9).X = 465
            .TabFooterHeader(9).Y = 490
            .TabFooterHeader(9).Color = Color.Firebrick
            .TabFooterHeader(9).FontSize = 11
            .TabFooterHeader(9).FontStyle = FontStyle.Bold

            .TabFooterHeader(10).Name = IIf(EATR_OACF = True, "OACF", "")
            .TabFooterHeader(10).X = 530
            .TabFooterHeader(10).Y = 490
            .TabFooterHeader(10).Color = Color.Firebrick
            .TabFooterHeader(10).FontSize = 11
            .TabFooterHeader(10).FontStyle = FontStyle.Bold

            ' Because IIf evaluates both branches, ReadValue is called for keys 16, 15, 12 and 14
            ' even when WithPrice is False. Its result is then replaced by an empty string.
            .TabFooterHeader(11).Name = IIf(WithPrice = True, frm.clsL.ReadValue(frm.Langue.ToUpper, 16), "")
            .TabFooterHeader(11).X = 580
            .TabFooterHeader(11).Y = 438
            .TabFooterHeader(11).Color = Color.Firebrick
            .TabFooterHeader(11).FontSize = 11
            .TabFooterHeader(11).FontStyle = FontStyle.Bold

            .TabFooterHeader(12).Name = IIf(WithPrice = True, frm.clsL.ReadValue(frm.Langue.ToUpper, 15), "")
            ' Slots 12 to 14 form a smaller (size 9) and more transparent (alpha 125) column at
            ' X=718, 20 pixels apart: Y 443, 463, 483.
            .TabFooterHeader(12).X = 718
            .TabFooterHeader(12).Y = 443
            .TabFooterHeader(12).Color = Color.FromArgb(125, 6, 35, 31)
            .TabFooterHeader(12).FontSize = 9
            .TabFooterHeader(12).FontStyle = FontStyle.Bold

            .TabFooterHeader(13).Name = IIf(WithPrice = True, frm.clsL.ReadValue(frm.Langue.ToUpper, 12), "")
            .TabFooterHeader(13).X = 718
            .TabFooterHeader(13).Y = 463
            .TabFooterHeader(13).Color = Color.FromArgb(125, 6, 35, 31)
            .TabFooterHeader(13).FontSize = 9
            .TabFooterHeader(13).FontStyle = FontStyle.Bold

            .TabFooterHeader(14).Name = IIf(WithPrice = True, frm.clsL.ReadValue(frm.Langue.ToUpper, 14), "")
            .TabFooterHeader(14).X = 718
            .TabFooterHeader(14).Y = 483
            .TabFooterHeader(14).Color = Color.FromArgb(125, 6, 35, 31)
            .TabFooterHeader(14).FontSize = 9
            .TabFooterHeader(14).FontStyle = FontStyle.Bold

            ' Slot 15 is the only footer entry in the opaque blue colour, placed below the other
            ' rows at Y=540 with an empty caption.
            .TabFooterHeader(15).Name = ""
            .TabFooterHeader(15).X = 465
            .TabFooterHeader(15).Y = 540
            .TabFooterHeader(15).Color = Color.FromArgb(255, 40, 83, 152)
            .TabFooterHeader(15).FontSize = 11
            .TabFooterHeader(15).FontStyle = FontStyle.Bold
        End With
    End Sub

End Class
