Partial Public Class MiniTabs
    Inherits UserControl


#Region "METHODS"

    ''' <summary>
    ''' Refreshes the current product's size lists and converts each entered value whose unit
    ''' selector has changed since the previous call. Each converted field owns a slot of
    ''' MultiplesUnit that records the unit index its text is written in. A step converts only when
    ''' the selector differs from that slot, then stores the new index, so a repeated call with no
    ''' unit change converts nothing. While a file loads, the steps guarded by LoadFromFile only
    ''' record the selectors, since the loaded text already matches them. Plate, wheel, heat pipe
    ''' and wrap-around refill lists; products 1 to 3 and wrap-around get airflow, temperature and
    ''' humidity conversions.
    ''' </summary>
    Sub FillDefaultValues()
        ' This branch runs only on the first fill. Every product except wrap-around starts with a
        ' T1 static pressure of 375 in the unit genT1StaticPressUnits holds at that time.
        If Not ProductType = ProdType.WrapAround And initForm = True Then
            ' The integer becomes the text "375" by implicit conversion. No unit conversion of it
            ' runs on this pass, because every unit step below needs initForm to be False.
            genT1StaticPress.Text = 375
        ElseIf Not ProductType = ProdType.WrapAround And initForm = True Then
            genT1StaticPress.Text = 0

        End If

        ' The list refills and unit conversions run only after initialization. Before that, only
        ' the default pressure above is set.
        If initForm = False Then
            ' Both are re-enabled at the start of every refresh because the Milazo branch disables
            ' them. Without this, choosing another model after Milazo would leave the exit side
            ' locked.
            PLESide.Enabled = True
            PLESideUnit.Enabled = True
            ' Only these four products refill lists or convert sizes here. Any other ProductType
            ' value makes no change in this Select and still reaches the conversions that follow
            ' it.
            Select Case ProductType
                ' Every size table in this branch is in inches. A unit index of 0 lists each value
                ' through INtoMM, and any other index lists it as written.
                Case ProdType.Plate
                    ' The PHE500 & PHE500UL arrays have five entries each. The lengths fill the
                    ' height box, the widths fill both side boxes, and the spacings fill the
                    ' spacing box.
                    Dim platelengths() As Double = {6, 7, 13, 13.1, 19}
                    Dim platewidth() As Double = {10, 12, 12, 12, 23}
                    Dim platespacing() As Double = {0.11, 0.1, 0.12, 0.11, 0.12}
                    ' IPE5 heights step by 12 in from 12 to 240, twenty entries, so its fallback
                    ' height index 6 gives 84. Its eight widths and three spacings follow.
                    Dim HeightTable() As Double = {12, 24, 36, 48, 60, 72, 84, 96, 108, 120, 132, 144, 156, 168, 180, 192, 204, 216, 228, 240}
                    Dim WidthTable() As Double = {17, 19, 24, 25, 34, 40, 48, 50}
                    Dim SpaceTable() As Double = {0.1, 0.14, 0.16}

                    ' IPE6 heights step by 12 up to 96, by 16 up to 192 and by 12 again up to 264,
                    ' still twenty entries. Index 6 is 84 here too, so IPE5 and IPE6 start at the
                    ' same height.
                    Dim HeightTable1() As Double = {12, 24, 36, 48, 60, 72, 84, 96, 112, 128, 144, 160, 176, 192, 204, 216, 228, 240, 252, 264}
                    Dim WidthTable1() As Double = {24, 27, 34, 40, 48, 55, 67, 79}
                    Dim SpaceTable1() As Double = {0.1, 0.12, 0.15, 0.16, 0.18}

                    ' ICS1 has two heights, one width and two spacings, so only indexes 0 and 1
                    ' are valid in its lists, and only 0 for the width.
                    Dim ICS1Height() As Double = {9, 13}
                    Dim ICS1Width() As Double = {12}
                    Dim ICS1Space() As Double = {0.08, 0.11}

                    ' The ICE2 arrays hold five values each. The widths are not in size order, so
                    ' list position and width size do not rise together.
                    Dim ICE2Height() As Double = {7, 7.5, 12.375, 13, 17}
                    Dim ICE2Width() As Double = {12, 10.9, 12, 12, 13.5}
                    Dim ICE2Space() As Double = {0.09, 0.11, 0.08, 0.1, 0.09}

                    ' ICCO1 has a single 12 in value per dimension.
                    Dim ICCO1Height() As Double = {12}
                    Dim ICCO1Width() As Double = {12}
                    Dim ICCO1Space() As Double = {12}
                    ' Milazo heights repeat the IPE5 steps. Its widths are decimal inches, and its
                    ' five spacings run from 0.13 to 0.283.
                    Dim MilazoWHeight() As Double = {12, 24, 36, 48, 60, 72, 84, 96, 108, 120, 132, 144, 156, 168, 180, 192, 204, 216, 228, 240}
                    Dim MilazoWWidth() As Double = {23.62, 27.56, 33.46, 39.37, 47.24, 55.12, 66.93, 78.74}
                    Dim MilazoWSpace() As Double = {0.13, 0.169, 0.209, 0.248, 0.283}

                    'Sam
                    Dim SamHeight() As Double = {12, 24, 36, 48, 60, 72, 84, 96, 108, 120, 132, 144, 156, 168, 180, 192, 204, 216, 228, 240}
                    ' SAM has twenty heights, four widths from 224 to 240 and two spacings.
                    Dim SamWidth() As Double = {224, 227, 234, 240}
                    Dim SamSpacing() As Double = {0.1, 0.12}

                    ' This model reuses the IPE6 lists but swaps in its own spacing values. The
                    ' swap must happen before the fill loop below reads SpaceTable1.
                    If cboPlateType.SelectedItem = "IPE6-IP" Then
                        ' The replacement keeps five entries, so indexes carried over within the
                        ' IPE6 family stay in range. Only the third value changes, from 0.15 to
                        ' 0.12, so 0.12 appears at both the second and third positions.
                        SpaceTable1 = {0.1, 0.12, 0.12, 0.16, 0.18}
                    End If

                    Dim currentPLHeight As String = ""

                    ' The typed height is captured before Items.Clear, so a value not in the list
                    ' survives the refill and can be converted to the new unit.
                    currentPLHeight = PLHeight.Text

                    ' These are per-model fallback indexes, used when nothing is selected yet.
                    ' Example: an IPE5 height index of 6 selects HeightTable(6) = 84 in. An index
                    ' past the end of its list, such as a height of 2 against the two ICS1
                    ' heights, makes the assignment below throw, and the Catch then picks the last
                    ' entry of every list.
                    Dim pLHD, pLSSD, pLESD, pLSD As Integer
                    ' The fallbacks come from each box's old SelectedIndex, so a choice carries
                    ' over into the new model's list by position, not by size. Example: IPE5 with
                    ' spacing index 2 switched to ICS1 keeps 2, which is past ICS1's two spacings,
                    ' so the spacing assignment below throws and the Catch moves all four boxes to
                    ' their last entries. With no model selected, SelectedItem is Nothing, no Case
                    ' matches, and all four stay 0.
                    Select Case cboPlateType.SelectedItem
                        Case "ICS1"
                            ' IIf evaluates both arguments and returns an Object, which is
                            ' narrowed to Integer on assignment. The literal is used only when the
                            ' box shows no selection. ICS1's side fallback of 1 is past its single
                            ' width, so a first fill from a blank height ends in the Catch with
                            ' height 13, width 12 and spacing 0.11.
                            pLHD = IIf(PLHeight.SelectedIndex = -1, 2, PLHeight.SelectedIndex)
                            pLSSD = IIf(PLSSide.SelectedIndex = -1, 1, PLSSide.SelectedIndex)
                            pLESD = IIf(PLESide.SelectedIndex = -1, 1, PLESide.SelectedIndex)
                            pLSD = IIf(PLSpacing.SelectedIndex = -1, 1, PLSpacing.SelectedIndex)

                        Case "ICE2"
                            ' From a blank start, ICE2 shows height 12.375, width 10.9 on both
                            ' sides and spacing 0.11, all inside its five-entry lists.
                            pLHD = IIf(PLHeight.SelectedIndex = -1, 2, PLHeight.SelectedIndex)
                            pLSSD = IIf(PLSSide.SelectedIndex = -1, 1, PLSSide.SelectedIndex)
                            pLESD = IIf(PLESide.SelectedIndex = -1, 1, PLESide.SelectedIndex)
                            pLSD = IIf(PLSpacing.SelectedIndex = -1, 1, PLSpacing.SelectedIndex)

                        ' ICCO1 ignores any earlier selection and uses index 0, the only position
                        ' its one-entry lists have.
                        Case "ICCO1"
                            pLHD = 0
                            pLSSD = 0
                            pLESD = 0
                            pLSD = 0

                        Case "Milazo"
                            ' From a blank start, Milazo shows height 72, width 33.46 and spacing
                            ' 0.209 when shown in inches.
                            pLHD = IIf(PLHeight.SelectedIndex = -1, 5, PLHeight.SelectedIndex)
                            pLSSD = IIf(PLSSide.SelectedIndex = -1, 2, PLSSide.SelectedIndex)
                            pLESD = IIf(PLESide.SelectedIndex = -1, 2, PLESide.SelectedIndex)
                            pLSD = IIf(PLSpacing.SelectedIndex = -1, 2, PLSpacing.SelectedIndex)

                        Case "PHE500 & PHE500UL"
                            ' These fallbacks are past the ends of the five-entry PHE500 lists.
                            ' With a blank height, the early reselection fails silently, the
                            ' selection block below throws, and its Catch shows length 19, width
                            ' 23 and spacing 0.12.
                            pLHD = IIf(PLHeight.SelectedIndex = -1, 5, PLHeight.SelectedIndex)
                            pLSSD = IIf(PLSSide.SelectedIndex = -1, 6, PLSSide.SelectedIndex)
                            pLESD = IIf(PLESide.SelectedIndex = -1, 6, PLESide.SelectedIndex)
                            pLSD = IIf(PLSpacing.SelectedIndex = -1, 3, PLSpacing.SelectedIndex)

                        Case "IPE5"
                            ' From a blank start, IPE5 shows height 84, widths 25 and spacing 0.1,
                            ' all within its tables.
                            pLHD = IIf(PLHeight.SelectedIndex = -1, 6, PLHeight.SelectedIndex)
                            pLSSD = IIf(PLSSide.SelectedIndex = -1, 3, PLSSide.SelectedIndex)
                            pLESD = IIf(PLESide.SelectedIndex = -1, 3, PLESide.SelectedIndex)
                            pLSD = IIf(PLSpacing.SelectedIndex = -1, 0, PLSpacing.SelectedIndex)

                        Case "IPE6", "IPE6-IP", "IPE6-PM"
                            ' The three IPE6 variants share these fallbacks: height 84, widths 40
                            ' and spacing 0.1. That spacing is also index 0 of the IPE6-IP spacing
                            ' swap.
                            pLHD = IIf(PLHeight.SelectedIndex = -1, 6, PLHeight.SelectedIndex)
                            pLSSD = IIf(PLSSide.SelectedIndex = -1, 3, PLSSide.SelectedIndex)
                            pLESD = IIf(PLESide.SelectedIndex = -1, 3, PLESide.SelectedIndex)
                            pLSD = IIf(PLSpacing.SelectedIndex = -1, 0, PLSpacing.SelectedIndex)


                        Case "SAM"
                            ' From a blank start, SAM shows height 84, widths 240 and spacing 0.1.
                            pLHD = IIf(PLHeight.SelectedIndex = -1, 6, PLHeight.SelectedIndex)
                            pLSSD = IIf(PLSSide.SelectedIndex = -1, 3, PLSSide.SelectedIndex)
                            pLESD = IIf(PLESide.SelectedIndex = -1, 3, PLESide.SelectedIndex)
                            pLSD = IIf(PLSpacing.SelectedIndex = -1, 0, PLSpacing.SelectedIndex)

                    End Select

                    ' All four lists are rebuilt, so they show the current model's sizes in the
                    ' current unit. Items from the previous model or unit never remain.
                    PLHeight.Items.Clear()
                    PLSSide.Items.Clear()
                    PLESide.Items.Clear()
                    PLSpacing.Items.Clear()
                    ' The old indexes were read before these clears because clearing a list resets
                    ' its SelectedIndex to -1.
                    Select Case cboPlateType.SelectedItem
                        Case "PHE500 & PHE500UL"
                            ' Unit index 0 fills the list with INtoMM of each inch value, any
                            ' other index with the inch value itself. IIf evaluates both branches,
                            ' so INtoMM runs either way.
                            For i = 0 To platelengths.Count - 1
                                PLHeight.Items.Add(IIf(PLHeightUnit.SelectedIndex = 0, INtoMM(platelengths(i)), platelengths(i)))
                            Next

                            ' One width table fills both the entering and exit side boxes, but
                            ' each box is converted by its own unit selector, so the two can list
                            ' the same widths in different units.
                            For i = 0 To platewidth.Count - 1
                                PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(platewidth(i)), platewidth(i)))
                                PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(platewidth(i)), platewidth(i)))
                            Next

                            For i = 0 To platespacing.Count - 1
                                PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(platespacing(i)), platespacing(i)))
                            Next

                        Case "IPE5"
                            For i = 0 To HeightTable.Count - 1
                                PLHeight.Items.Add(IIf(PLHeightUnit.SelectedIndex = 0, INtoMM(HeightTable(i)), HeightTable(i)))
                            Next

                            For i = 0 To WidthTable.Count - 1
                                PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(WidthTable(i)), WidthTable(i)))
                                PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(WidthTable(i)), WidthTable(i)))
                            Next

                            For i = 0 To SpaceTable.Count - 1
                                PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(SpaceTable(i)), SpaceTable(i)))
                            Next

                        ' All three IPE6 variants read SpaceTable1, which already holds the
                        ' IPE6-IP values when that model is selected.
                        Case "IPE6", "IPE6-IP", "IPE6-PM"
                            For i = 0 To HeightTable1.Count - 1
                                PLHeight.Items.Add(IIf(PLHeightUnit.SelectedIndex = 0, INtoMM(HeightTable1(i)), HeightTable1(i)))
                            Next

                            For i = 0 To WidthTable1.Count - 1
                                PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(WidthTable1(i)), WidthTable1(i)))
                                PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(WidthTable1(i)), WidthTable1(i)))
                            Next

                            For i = 0 To SpaceTable1.Count - 1
                                PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(SpaceTable1(i)), SpaceTable1(i)))
                            Next
                        Case "ICS1"
                            For i = 0 To ICS1Height.Count - 1
                                PLHeight.Items.Add(IIf(PLHeightUnit.SelectedIndex = 0, INtoMM(ICS1Height(i)), ICS1Height(i)))
                            Next

                            For i = 0 To ICS1Width.Count - 1
                                PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(ICS1Width(i)), ICS1Width(i)))
                                PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(ICS1Width(i)), ICS1Width(i)))
                            Next

                            For i = 0 To ICS1Space.Count - 1
                                PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(ICS1Space(i)), ICS1Space(i)))
                            Next

                        Case "ICE2"
                            For i = 0 To ICE2Height.Count - 1
                                PLHeight.Items.Add(IIf(PLHeightUnit.SelectedIndex = 0, INtoMM(ICE2Height(i)), ICE2Height(i)))
                            Next

                            For i = 0 To ICE2Width.Count - 1
                                PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(ICE2Width(i)), ICE2Width(i)))
                                PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(ICE2Width(i)), ICE2Width(i)))
                            Next

                            For i = 0 To ICE2Space.Count - 1
                                PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(ICE2Space(i)), ICE2Space(i)))
                            Next

                        ' Each ICCO1 list receives one entry, 12 in or its millimetre value.
                        Case "ICCO1"
                            For i = 0 To ICCO1Height.Count - 1
                                PLHeight.Items.Add(IIf(PLHeightUnit.SelectedIndex = 0, INtoMM(ICCO1Height(i)), ICCO1Height(i)))
                            Next

                            For i = 0 To ICCO1Height.Count - 1
                                PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(ICCO1Height(i)), ICCO1Height(i)))
                                PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(ICCO1Height(i)), ICCO1Height(i)))
                            Next

                            For i = 0 To ICCO1Height.Count - 1
                                PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(ICCO1Height(i)), ICCO1Height(i)))
                            Next

                        Case "Milazo"
                            PLESide.Enabled = False
                            PLESideUnit.Enabled = False
                            ' The exit side boxes are still filled for Milazo, so their indexes
                            ' and the Catch below work as for the other models, even though both
                            ' boxes stay disabled.
                            For i = 0 To MilazoWHeight.Count - 1
                                PLHeight.Items.Add(IIf(PLHeightUnit.SelectedIndex = 0, INtoMM(MilazoWHeight(i)), MilazoWHeight(i)))
                            Next

                            For i = 0 To MilazoWWidth.Count - 1
                                ' For this model the metric widths are rounded to whole
                                ' millimetres, so the list shows integers.
                                PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, Math.Round(INtoMM(MilazoWWidth(i)), 0), MilazoWWidth(i)))
                                PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, Math.Round(INtoMM(MilazoWWidth(i)), 0), MilazoWWidth(i)))
                            Next

                            For i = 0 To MilazoWSpace.Count - 1
                                PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(MilazoWSpace(i)), MilazoWSpace(i)))
                            Next
                            PLESide.Enabled = False
                            PLESideUnit.Enabled = False
                        Case "SAM"
                            For i = 0 To SamHeight.Count - 1
                                PLHeight.Items.Add(IIf(PLHeightUnit.SelectedIndex = 0, INtoMM(SamHeight(i)), SamHeight(i)))
                            Next

                            For i = 0 To SamWidth.Count - 1
                                PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(SamWidth(i)), SamWidth(i)))
                                PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(SamWidth(i)), SamWidth(i)))
                            Next

                            For i = 0 To SamSpacing.Count - 1
                                PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(SamSpacing(i)), SamSpacing(i)))
                            Next

                        Case Else
                            ' An unlisted model leaves all four lists empty. Clearing the captured
                            ' height keeps the old text from being converted or restored below.
                            currentPLHeight = ""
                    End Select

                    ' While a file loads, the early index reselection and the typed-height
                    ' conversion are skipped and only the height unit is recorded. The selection
                    ' block further down still runs.
                    If LoadFromFile = False Then
                        ' Setting SelectedIndex past the item count throws. That exception is
                        ' swallowed here, and the block at 263 settles the selection.
                        Try
                            ' A successful assignment also replaces the box text with that item.
                            ' currentPLHeight keeps the captured text, so the block further down
                            ' still prefers it.
                            PLHeight.SelectedIndex = pLHD

                        Catch

                        End Try
                        ' MultiplesUnit(21) holds the unit the height text was in. It is compared
                        ' with the current unit so the typed height is converted once per change,
                        ' not on every call.
                        If PLHeightUnit.SelectedIndex <> MultiplesUnit(21) Then

                            ' A blank height skips the conversion, but the unit is still recorded.
                            ' IIf evaluates both INtoMM and MMtoIN, and CDbl throws on non-numeric
                            ' text. No Try surrounds this step, so that exception leaves the
                            ' method.
                            If currentPLHeight <> "" Then
                                PLHeight.Text = IIf(PLHeightUnit.SelectedIndex = 0,
                                                INtoMM(CDbl(currentPLHeight)), MMtoIN(CDbl(currentPLHeight)))
                                ' Storing the converted text lets the selection block below write
                                ' back the new-unit value. Without it, the pre-conversion number
                                ' would be restored.
                                currentPLHeight = PLHeight.Text
                            End If

                            MultiplesUnit(21) = PLHeightUnit.SelectedIndex
                        End If
                    Else
                        ' A loaded height is already in its saved unit, so the slot is only
                        ' brought in line with the selector.
                        MultiplesUnit(21) = PLHeightUnit.SelectedIndex
                    End If

                    ' Without a model the lists are empty, and the Else below clears the height
                    ' text.
                    If cboPlateType.SelectedItem IsNot Nothing Then
                        ' Height alone stays editable so a non-list height can be typed. The other
                        ' three accept only list entries.
                        PLHeight.DropDownStyle = ComboBoxStyle.DropDown
                        PLSSide.DropDownStyle = ComboBoxStyle.DropDownList
                        PLESide.DropDownStyle = ComboBoxStyle.DropDownList
                        PLSpacing.DropDownStyle = ComboBoxStyle.DropDownList
                        Try
                            ' A captured typed height takes priority over the index. With neither
                            ' a selection nor text, the sixth list entry is shown, which needs at
                            ' least six items. Any failure here, including an out-of-range
                            ' default, falls to the Catch, which selects the last item of each
                            ' list.
                            If PLHeight.SelectedIndex = -1 Or currentPLHeight <> "" Then
                                ' IIf evaluates Items(5).ToString even when the captured text is
                                ' the value used. A height list with fewer than six items
                                ' therefore throws here and ends in the Catch, whatever the text
                                ' held.
                                PLHeight.Text = IIf(currentPLHeight = "",
                                                PLHeight.Items(5).ToString, currentPLHeight)
                            Else
                                PLHeight.SelectedIndex = IIf(pLHD = -1, PLHeight.Items(2).ToString, pLHD)
                            End If

                            ' The side and spacing indexes are set after the height. An
                            ' out-of-range side or spacing index therefore also discards a valid
                            ' height, because the Catch moves the height to its last item too.
                            PLSSide.SelectedIndex = pLSSD
                            PLESide.SelectedIndex = pLESD
                            PLSpacing.SelectedIndex = pLSD

                        Catch
                            ' For an empty list, as after an unlisted model, Count - 1 is -1. A
                            ' ComboBox accepts that as no selection instead of throwing.
                            PLHeight.SelectedIndex = PLHeight.Items.Count - 1
                            PLSSide.SelectedIndex = PLSSide.Items.Count - 1
                            PLESide.SelectedIndex = PLESide.Items.Count - 1
                            PLSpacing.SelectedIndex = PLSpacing.Items.Count - 1
                        End Try

                    Else
                        ' The lists are already empty here, so only the leftover text needs
                        ' clearing.
                        PLHeight.Text = ""
                    End If
                Case ProdType.Wheel
                    ' Captured before the diameter list is cleared, so the shown diameter is still
                    ' known for the unit conversion below.
                    Dim tmp As String = whDiameter.Text
                    ' Default diameter index 2 is 62 in from whDT below.
                    Dim DiD As Integer = IIf(whDiameter.SelectedIndex = -1, 2, whDiameter.SelectedIndex)
                    Dim CoSl As Integer = IIf(whCorrugation.SelectedIndex = -1 And whTotal.Checked = True, 0, -1)
                    ' Blank static pressures are written back as 0, so after this call the fields
                    ' are never empty.
                    Dim RAsp As String = IIf(whRAStaticPress.Text = "", 0, whRAStaticPress.Text)
                    Dim OAsp As String = IIf(whOAStaticPress.Text = "", 0, whOAStaticPress.Text)
                    ' Read before the purge list is cleared. With no selection the angle starts at
                    ' 0.
                    Dim ppAnSl As Integer = IIf(WhPurgeAngle.SelectedIndex = -1, 0, WhPurgeAngle.SelectedIndex)
                    ' Corrugation defaults to index 1, "Standard". The 0 To 2 loop below must
                    ' match the three entries of whCT.
                    Dim CoFi As Integer = IIf(whCorrugation.SelectedIndex = -1, 1, whCorrugation.SelectedIndex)
                    ' Diameters are inches from 48 to 132. The list is rebuilt with these eleven
                    ' values on each call, so an index read from its previous fill stays in range.
                    Dim whDT() As Double = {48, 54, 62, 70, 78, 84, 88, 96, 108, 120, 132}
                    Dim whCT() As String = {"High Performance", "Standard", "Low Pressure"}
                    ' Clearing first keeps repeated calls from appending a second copy of each
                    ' corrugation name and diameter.
                    whCorrugation.Items.Clear()
                    whDiameter.Items.Clear()
                    For i As Integer = 0 To 2
                        whCorrugation.Items.Add(whCT(i))
                    Next
                    ' The corrugation list is rebuilt before reselecting, because SelectedIndex
                    ' needs the items to exist.
                    whCorrugation.SelectedIndex = CoFi
                    ' A diameter unit index of 0 lists millimetres through INtoMM, and any other
                    ' index lists the inch values.
                    For i As Integer = 0 To whDT.Count - 1
                        whDiameter.Items.Add(IIf(whDiameterUnit.SelectedIndex = 0, INtoMM(whDT(i)), whDT(i)))
                    Next

                    ' The list is rebuilt with twelve items on each call, so an angle index saved
                    ' from its previous fill, 0 to 11, fits again.
                    WhPurgeAngle.Items.Clear()
                    ' Purge angles are 0 through 11, and each index equals its value, so ppAnSl
                    ' doubles as the angle.
                    For i = 0 To 11
                        WhPurgeAngle.Items.Add(i)
                    Next
                    WhPurgeAngle.SelectedIndex = ppAnSl

                    whRAStaticPress.Text = RAsp
                    whOAStaticPress.Text = OAsp

                    If Not LoadFromFile Then

                        ' Reselects by position, so the same nominal diameter shows in the new
                        ' unit's list. When the unit also changed, the next step overwrites the
                        ' text with the converted captured value.
                        whDiameter.SelectedIndex = DiD

                        ' MultiplesUnit(6) tracks the unit the diameter text is in. The typed
                        ' diameter captured in tmp is converted only when that unit differs.
                        If whDiameterUnit.SelectedIndex <> MultiplesUnit(6) Then
                            If tmp <> "" Then
                                ' Index 0 is millimetres, so the captured text is read as inches
                                ' and passed to INtoMM. Any other index reads it as millimetres
                                ' and applies MMtoIN. Both run, because IIf evaluates each branch.
                                whDiameter.Text = IIf(whDiameterUnit.SelectedIndex = 0,
                                                  INtoMM(CDbl(tmp)), MMtoIN(CDbl(tmp)))
                            End If
                            MultiplesUnit(6) = whDiameterUnit.SelectedIndex
                        End If
                    Else
                        MultiplesUnit(6) = whDiameterUnit.SelectedIndex
                    End If

                Case ProdType.Heatpipe
                    ' Every call forces the fourth entry of HPFinsIn, so that list needs at least
                    ' four items.
                    HPFinsIn.SelectedIndex = 3

                    Dim TmpFinLength As String = HPFinslength.Text
                    Dim HPFins As Integer = IIf(HPFinslength.SelectedIndex = -1, 6, HPFinslength.SelectedIndex)
                    ' Fin lengths are inches from 24 to 240 in 12 in steps, nineteen entries.
                    ' After the refill no index is reselected; only the captured text is restored.
                    Dim HPFinlengths() As Double = {24, 36, 48, 60, 72, 84, 96, 108, 120, 132, 144, 156, 168, 180, 192, 204, 216, 228, 240}

                    HPFinslength.Items.Clear()

                    For iHF = 0 To HPFinlengths.Count - 1
                        HPFinslength.Items.Add(IIf(HPFinslengthUnit.SelectedIndex = 0, INtoMM(HPFinlengths(iHF)), HPFinlengths(iHF)))
                    Next

                    ' The fin length text is restored after Items.Clear, so a typed length
                    ' survives and can be converted below.
                    HPFinslength.Text = TmpFinLength


                    ' While a file loads, the fin length and both symmetric lengths stay as
                    ' loaded, and only their shared unit is recorded.
                    If Not LoadFromFile Then

                        ' MultiplesUnit(10) marks the unit the fin length text is in. It is
                        ' updated even when the text is blank.
                        If HPFinslengthUnit.SelectedIndex <> MultiplesUnit(10) Then
                            If TmpFinLength <> "" Then
                                ' A blank fin length skips its own conversion, but the symmetric
                                ' lengths below are converted regardless.
                                HPFinslength.Text = IIf(HPFinslengthUnit.SelectedIndex = 0,
                                                      INtoMM(CDbl(TmpFinLength)), MMtoIN(CDbl(TmpFinLength)))
                            End If
                            ' The symmetric lengths are in the fin length unit, so they are
                            ' converted with it, once per unit change. Setting the start length
                            ' recomputes the end length, so the end length is converted first.
                            Dim SymElength As Double = IIf(HPFinslengthUnit.SelectedIndex = 0, INtoMM(CDbl(HPSymElength.Text)), MMtoIN(CDbl(HPSymElength.Text)))
                            ' The symmetric lengths have no blank check, so both must hold numbers
                            ' whenever the fin length unit changes. Otherwise CDbl throws and the
                            ' slot is not updated.
                            HPSymSlength.Text = IIf(HPFinslengthUnit.SelectedIndex = 0, INtoMM(CDbl(HPSymSlength.Text)), MMtoIN(CDbl(HPSymSlength.Text)))
                            HPSymElength.Text = SymElength
                            MultiplesUnit(10) = HPFinslengthUnit.SelectedIndex
                        End If
                    Else
                        MultiplesUnit(10) = HPFinslengthUnit.SelectedIndex
                    End If

                Case ProdType.WrapAround
                    ' Both texts are captured before the list refill, so typed values can be
                    ' converted from the old unit.
                    Dim TmpSpaceBetween As String = USSpaceBetween.Text
                    Dim TmpUSFinLength As String = USFinslength.Text
                    Dim USFins As Integer = IIf(USFinslength.SelectedIndex = -1, 6, USFinslength.SelectedIndex)
                    ' These are the same nineteen inch lengths as the heat pipe fins. Only the
                    ' text, not an index, is carried across the refill.
                    Dim USFinlengths() As Double = {24, 36, 48, 60, 72, 84, 96, 108, 120, 132, 144, 156, 168, 180, 192, 204, 216, 228, 240}

                    USFinslength.Items.Clear()

                    ' A fin length unit index of 0 lists millimetres through INtoMM, and any other
                    ' index lists the inch values.
                    For iUF = 0 To USFinlengths.Count - 1
                        USFinslength.Items.Add(IIf(USFinslengthUnit.SelectedIndex = 0, INtoMM(USFinlengths(iUF)), USFinlengths(iUF)))
                    Next

                    ' Restored right after the refill so the length stays visible. During a file
                    ' load this restored text is kept as it is.
                    USFinslength.Text = TmpUSFinLength

                    If Not LoadFromFile Then

                        ' Fin length (slot 12) and space between (slot 18) are tracked separately
                        ' because their unit selectors are independent.
                        If USFinslengthUnit.SelectedIndex <> MultiplesUnit(12) Then
                            If TmpUSFinLength <> "" Then
                                USFinslength.Text = IIf(USFinslengthUnit.SelectedIndex = 0,
                                                      INtoMM(CDbl(TmpUSFinLength)), MMtoIN(CDbl(TmpUSFinLength)))
                            End If
                            MultiplesUnit(12) = USFinslengthUnit.SelectedIndex
                        End If

                        ' The space between has no list. Its captured text is converted in place,
                        ' read as inches when the new index is 0 and as millimetres otherwise.
                        If USSpaceBetweenUnit.SelectedIndex <> MultiplesUnit(18) Then
                            If TmpSpaceBetween <> "" Then
                                USSpaceBetween.Text = IIf(USSpaceBetweenUnit.SelectedIndex = 0,
                                                      INtoMM(CDbl(TmpSpaceBetween)), MMtoIN(CDbl(TmpSpaceBetween)))
                            End If
                            MultiplesUnit(18) = USSpaceBetweenUnit.SelectedIndex
                        End If
                    Else
                        ' Both slots are recorded on load so the next interactive refresh does not
                        ' convert the loaded values a second time.
                        MultiplesUnit(12) = USFinslengthUnit.SelectedIndex
                        MultiplesUnit(18) = USSpaceBetweenUnit.SelectedIndex
                    End If

            End Select

            Select Case ProductType
                ' These literals are compared with ProductType's underlying numbers. Renumbering
                ' ProdType changes which branch runs.
                Case 1, 2, 3 'all non us products
                    If Not LoadFromFile Then
                        ' MultiplesUnit(0) records the unit the airflow text is currently in, and
                        ' it changes only when a conversion runs. A blank field or no selected
                        ' unit leaves the earlier unit recorded.
                        If genOAAirFlowS.Text <> "" And genOAAirflowUnit.SelectedIndex <> -1 _
                        And genOAAirflowUnit.SelectedIndex <> MultiplesUnit(0) Then
                            ' Assigning Text moves the caret, so both caret positions are saved
                            ' here and restored after the conversion.
                            Dim tmpindexS As Integer = genOAAirFlowS.SelectionStart
                            Dim tmpindexW As Integer = genOAAirFlowW.SelectionStart
                            ' Airflow units are indexed 0 cfm, 1 l/s and 2 m³/h. Each Choose picks
                            ' its formula by the old unit in MultiplesUnit(0): moving from l/s (1)
                            ' to cfm (0) takes the second argument, lsToCFM. The argument that
                            ' returns the text unchanged is never picked, because the If already
                            ' requires the units to differ.
                            Select Case genOAAirflowUnit.SelectedIndex
                                ' Choose evaluates all of its arguments before picking one. Every
                                ' conversion and CDbl therefore runs on the text, and only the
                                ' result for the old unit is kept.
                                Case 0
                                    'to cfm
                                    genOAAirFlowS.Text =
                                        Choose(MultiplesUnit(0) + 1, genOAAirFlowS.Text, lsToCFM(CDbl(genOAAirFlowS.Text)), m3htoCFM(CDbl(genOAAirFlowS.Text)))
                                    ' The winter text shares the summer text's recorded unit but
                                    ' has no blank check, so it must hold a number whenever the
                                    ' summer text does.
                                    genOAAirFlowW.Text =
                                        Choose(MultiplesUnit(0) + 1, genOAAirFlowW.Text, lsToCFM(CDbl(genOAAirFlowW.Text)), m3htoCFM(CDbl(genOAAirFlowW.Text)))
                                Case 1
                                    'to ls
                                    genOAAirFlowS.Text =
                                        Choose(MultiplesUnit(0) + 1, CFMtoLS(CDbl(genOAAirFlowS.Text)), genOAAirFlowS.Text, m3htoLS(CDbl(genOAAirFlowS.Text)))
                                    ' When converting to l/s, CFMtoLS is taken if the old unit was
                                    ' cfm, and m3htoLS if it was m³/h.
                                    genOAAirFlowW.Text =
                                        Choose(MultiplesUnit(0) + 1, CFMtoLS(CDbl(genOAAirFlowW.Text)), genOAAirFlowW.Text, m3htoLS(CDbl(genOAAirFlowW.Text)))
                                Case 2
                                    'to m3h
                                    genOAAirFlowS.Text =
                                        Choose(MultiplesUnit(0) + 1, CFMtoM3h(CDbl(genOAAirFlowS.Text)), lsToM3h(CDbl(genOAAirFlowS.Text)), genOAAirFlowS.Text)
                                    ' When converting to m³/h, CFMtoM3h is taken from cfm and
                                    ' lsToM3h from l/s.
                                    genOAAirFlowW.Text =
                                        Choose(MultiplesUnit(0) + 1, CFMtoM3h(CDbl(genOAAirFlowW.Text)), lsToM3h(CDbl(genOAAirFlowW.Text)), genOAAirFlowW.Text)
                            End Select
                            genOAAirFlowS.SelectionStart = tmpindexS
                            genOAAirFlowW.SelectionStart = tmpindexW
                            ' Recorded only after both summer and winter texts change, so the slot
                            ' describes both fields.
                            MultiplesUnit(0) = genOAAirflowUnit.SelectedIndex
                        End If

                        ' Return airflow repeats these steps with slot 1 and its own unit
                        ' selector, without saving the caret.
                        If genRAAirFlowS.Text <> "" And genRAAirflowUnit.SelectedIndex <> -1 _
                        And genRAAirflowUnit.SelectedIndex <> MultiplesUnit(1) Then
                            Select Case genRAAirflowUnit.SelectedIndex
                                Case 0
                                    'to cfm
                                    genRAAirFlowS.Text =
                                        Choose(MultiplesUnit(1) + 1, genRAAirFlowS.Text, lsToCFM(CDbl(genRAAirFlowS.Text)), m3htoCFM(CDbl(genRAAirFlowS.Text)))
                                    genRAAirFlowW.Text =
                                        Choose(MultiplesUnit(1) + 1, genRAAirFlowW.Text, lsToCFM(CDbl(genRAAirFlowW.Text)), m3htoCFM(CDbl(genRAAirFlowW.Text)))
                                Case 1
                                    'to ls
                                    genRAAirFlowS.Text =
                                        Choose(MultiplesUnit(1) + 1, CFMtoLS(CDbl(genRAAirFlowS.Text)), genRAAirFlowS.Text, m3htoLS(CDbl(genRAAirFlowS.Text)))
                                    genRAAirFlowW.Text =
                                        Choose(MultiplesUnit(1) + 1, CFMtoLS(CDbl(genRAAirFlowW.Text)), genRAAirFlowW.Text, m3htoLS(CDbl(genRAAirFlowW.Text)))
                                Case 2
                                    'to m3h
                                    genRAAirFlowS.Text =
                                        Choose(MultiplesUnit(1) + 1, CFMtoM3h(CDbl(genRAAirFlowS.Text)), lsToM3h(CDbl(genRAAirFlowS.Text)), genRAAirFlowS.Text)
                                    genRAAirFlowW.Text =
                                        Choose(MultiplesUnit(1) + 1, CFMtoM3h(CDbl(genRAAirFlowW.Text)), lsToM3h(CDbl(genRAAirFlowW.Text)), genRAAirFlowW.Text)
                            End Select
                            MultiplesUnit(1) = genRAAirflowUnit.SelectedIndex
                        End If

                    Else
                        ' On load, the selectors are recorded as the units of the loaded text, so
                        ' the next interactive refresh converts nothing until a selector changes.
                        MultiplesUnit(0) = genOAAirflowUnit.SelectedIndex
                        MultiplesUnit(1) = genRAAirflowUnit.SelectedIndex
                    End If
                    ' Dry bulb is converted before humidity so that the humidity formulas below
                    ' read it in its new unit. This step runs even while LoadFromFile is True,
                    ' unlike the airflow and humidity steps.
                    If genOADryBulbS.Text <> "" And genOADryBulbUnit.SelectedIndex <> -1 _
                        And genOADryBulbUnit.SelectedIndex <> MultiplesUnit(4) Then
                        'convert value
                        genOADryBulbS.Text = Choose(genOADryBulbUnit.SelectedIndex + 1, FtoC(CDbl(genOADryBulbS.Text)), CtoF(CDbl(genOADryBulbS.Text)))
                        ' Temperature index 0 is °C and 1 is °F. With only two units, the new
                        ' index alone fixes the direction: selecting 0 applies FtoC to the old
                        ' text, and selecting 1 applies CtoF. Like the summer text, this winter
                        ' text must hold a number.
                        genOADryBulbW.Text = Choose(genOADryBulbUnit.SelectedIndex + 1, FtoC(CDbl(genOADryBulbW.Text)), CtoF(CDbl(genOADryBulbW.Text)))
                        MultiplesUnit(4) = genOADryBulbUnit.SelectedIndex
                    End If

                    ' Return dry bulb follows the same two-unit rule with slot 5.
                    If genRADryBulbS.Text <> "" And genRADryBulbUnit.SelectedIndex <> -1 _
                        And genRADryBulbUnit.SelectedIndex <> MultiplesUnit(5) Then
                        'convert value
                        genRADryBulbS.Text = Choose(genRADryBulbUnit.SelectedIndex + 1, FtoC(CDbl(genRADryBulbS.Text)), CtoF(CDbl(genRADryBulbS.Text)))
                        genRADryBulbW.Text = Choose(genRADryBulbUnit.SelectedIndex + 1, FtoC(CDbl(genRADryBulbW.Text)), CtoF(CDbl(genRADryBulbW.Text)))
                        MultiplesUnit(5) = genRADryBulbUnit.SelectedIndex
                    End If
                    If Not LoadFromFile Then
                        ' Humidity units are indexed 0 RH, 1 wet bulb and 2 dew point, and
                        ' MultiplesUnit(14) picks which source formula inside each Choose is used.
                        ' Because Choose evaluates every argument, each psychrometric call runs on
                        ' the current text whichever result is kept.
                        If genOAHumidityS.Text <> "" And genOAHumidityUnit.SelectedIndex <> -1 _
                        And genOAHumidityUnit.SelectedIndex <> MultiplesUnit(14) Then

                            'convert value
                            Select Case genOAHumidityUnit.SelectedIndex
                                ' The psychrometric calls always take dry bulb in °C. When
                                ' genOADryBulbUnit is not 0, the text goes through FtoC first.
                                ' They also use a fixed 101325 Pa, the standard sea-level
                                ' atmospheric pressure, whatever genElevation holds.
                                Case 0
                                    'To RH:
                                    genOAHumidityS.Text =
                                        Choose(MultiplesUnit(14) + 1, genOAHumidityS.Text,
                                                WBtoRH(Choose(genOADryBulbUnit.SelectedIndex + 1, genOADryBulbS.Text, FtoC(CDbl(genOADryBulbS.Text))),
                                                CDbl(genOAHumidityS.Text), 101325),
                                               WBtoRH(Choose(genOADryBulbUnit.SelectedIndex + 1, genOADryBulbS.Text, FtoC(CDbl(genOADryBulbS.Text))),
                                                FtoC(CDbl(genOAHumidityS.Text)), 101325))

                                    ' Example: from dew point (slot 2) to RH, the third argument
                                    ' is kept. The dew-point text goes through FtoC and is passed
                                    ' to WBtoRH in the wet-bulb position, beside the dry bulb in
                                    ' °C.
                                    genOAHumidityW.Text =
                                        Choose(MultiplesUnit(14) + 1, genOAHumidityW.Text,
                                                WBtoRH(Choose(genOADryBulbUnit.SelectedIndex + 1, genOADryBulbW.Text, FtoC(CDbl(genOADryBulbW.Text))),
                                                CDbl(genOAHumidityW.Text), 101325),
                                               WBtoRH(Choose(genOADryBulbUnit.SelectedIndex + 1, genOADryBulbW.Text, FtoC(CDbl(genOADryBulbW.Text))),
                                                FtoC(CDbl(genOAHumidityW.Text)), 101325))
                                ' By these formulas a wet-bulb entry is held in °C and a dew-point
                                ' entry in °F. Moving from dew point to wet bulb is therefore only
                                ' FtoC, and the reverse is only CtoF.
                                Case 1
                                    'To WB:
                                    genOAHumidityS.Text =
                                        Choose(MultiplesUnit(14) + 1, RHtoWB(Choose(genOADryBulbUnit.SelectedIndex + 1, genOADryBulbS.Text, FtoC(CDbl(genOADryBulbS.Text))),
                                                CDbl(genOAHumidityS.Text), 101325),
                                               genOAHumidityS.Text,
                                               FtoC(CDbl(genOAHumidityS.Text)))

                                    ' From RH (slot 0), wet bulb is RHtoWB of the dry bulb and the
                                    ' RH text. From dew point it is FtoC of the text alone, with
                                    ' no dry bulb involved.
                                    genOAHumidityW.Text =
                                        Choose(MultiplesUnit(14) + 1, RHtoWB(Choose(genOADryBulbUnit.SelectedIndex + 1, genOADryBulbW.Text, FtoC(CDbl(genOADryBulbW.Text))),
                                                CDbl(genOAHumidityW.Text), 101325),
                                               genOAHumidityW.Text,
                                               FtoC(CDbl(genOAHumidityW.Text)))

                                ' Only the path from RH is rounded, to one decimal. Values reached
                                ' from wet bulb keep full precision.
                                Case 2
                                    'To DP:
                                    genOAHumidityS.Text =
                                    Choose(MultiplesUnit(14) + 1,
                                    Math.Round(CtoF(RHtoWB(Choose(genOADryBulbUnit.SelectedIndex + 1, genOADryBulbS.Text, FtoC(CDbl(genOADryBulbS.Text))),
                                            CDbl(genOAHumidityS.Text), 101325)), 1),
                                            CtoF(CDbl(genOAHumidityS.Text)),
                                               genOAHumidityS.Text)
                                    ' Example: from RH, the text goes to RHtoWB, its °C result
                                    ' goes through CtoF, and Math.Round with 1 leaves one decimal.
                                    ' From wet bulb, it is CtoF of the text alone.
                                    genOAHumidityW.Text = _
                                    Choose(MultiplesUnit(14) + 1,
                                    Math.Round(CtoF(RHtoWB(Choose(genOADryBulbUnit.SelectedIndex + 1, genOADryBulbW.Text, FtoC(CDbl(genOADryBulbW.Text))),
                                            CDbl(genOAHumidityW.Text), 101325)), 1),
                                            CtoF(CDbl(genOAHumidityW.Text)),
                                               genOAHumidityW.Text)
                            End Select
                            ' Recorded after both fields change, so the next call reads these
                            ' texts as being in the new humidity unit.
                            MultiplesUnit(14) = genOAHumidityUnit.SelectedIndex
                        End If
                    Else
                        MultiplesUnit(14) = genOAHumidityUnit.SelectedIndex
                    End If
                    If Not LoadFromFile Then
                        If genRAHumidityS.Text <> "" And genRAHumidityUnit.SelectedIndex <> -1 _
                        And genRAHumidityUnit.SelectedIndex <> MultiplesUnit(15) Then

                            ' Return humidity repeats the outdoor formulas with slot 15, taking
                            ' its dry bulb and dry bulb unit from the return stream.
                            Select Case genRAHumidityUnit.SelectedIndex
                                Case 0
                                    'To RH:
                                    genRAHumidityS.Text =
                                    Choose(MultiplesUnit(15) + 1, genRAHumidityS.Text,
                                           WBtoRH(Choose(genRADryBulbUnit.SelectedIndex + 1, genRADryBulbS.Text, FtoC(CDbl(genRADryBulbS.Text))),
                                                  CDbl(genRAHumidityS.Text), 101325),
                                            WBtoRH(Choose(genRADryBulbUnit.SelectedIndex + 1, genRADryBulbS.Text, FtoC(CDbl(genRADryBulbS.Text))),
                                                  FtoC(CDbl(genRAHumidityS.Text)), 101325))
                                    genRAHumidityW.Text =
                                    Choose(MultiplesUnit(15) + 1, genRAHumidityW.Text,
                                           WBtoRH(Choose(genRADryBulbUnit.SelectedIndex + 1, genRADryBulbW.Text, FtoC(CDbl(genRADryBulbW.Text))),
                                                  CDbl(genRAHumidityW.Text), 101325),
                                            WBtoRH(Choose(genRADryBulbUnit.SelectedIndex + 1, genRADryBulbW.Text, FtoC(CDbl(genRADryBulbW.Text))),
                                                  FtoC(CDbl(genRAHumidityW.Text)), 101325))
                                Case 1
                                    'To WB:
                                    genRAHumidityS.Text =
                                    Choose(MultiplesUnit(15) + 1, RHtoWB(Choose(genRADryBulbUnit.SelectedIndex + 1, genRADryBulbS.Text, FtoC(CDbl(genRADryBulbS.Text))),
                                                  CDbl(genRAHumidityS.Text), 101325),
                                                   genRAHumidityS.Text,
                                                   FtoC(CDbl(genRAHumidityS.Text)))
                                    genRAHumidityW.Text =
                                    Choose(MultiplesUnit(15) + 1, RHtoWB(Choose(genRADryBulbUnit.SelectedIndex + 1, genRADryBulbW.Text, FtoC(CDbl(genRADryBulbW.Text))),
                                                  CDbl(genRAHumidityW.Text), 101325),
                                                   genRAHumidityW.Text,
                                                   FtoC(CDbl(genRAHumidityW.Text)))

                                Case 2
                                    'To DP:
                                    genRAHumidityS.Text =
                                    Choose(MultiplesUnit(15) + 1, Math.Round(CtoF(RHtoWB(Choose(genRADryBulbUnit.SelectedIndex + 1, genRADryBulbS.Text, FtoC(CDbl(genRADryBulbS.Text))),
                                                  CDbl(genRAHumidityS.Text), 101325)), 1),
                                                  CtoF(CDbl(genRAHumidityS.Text)),
                                                   genRAHumidityS.Text)
                                    genRAHumidityW.Text = _
                                    Choose(MultiplesUnit(15) + 1, Math.Round(CtoF(RHtoWB(Choose(genRADryBulbUnit.SelectedIndex + 1, genRADryBulbW.Text, FtoC(CDbl(genRADryBulbW.Text))),
                                                  CDbl(genRAHumidityW.Text), 101325)), 1),
                                                  CtoF(CDbl(genRAHumidityW.Text)),
                                                   genRAHumidityW.Text)
                            End Select
                            MultiplesUnit(15) = genRAHumidityUnit.SelectedIndex
                        End If
                    Else
                        MultiplesUnit(15) = genRAHumidityUnit.SelectedIndex
                    End If
                Case ProdType.WrapAround 'us products
                    'convert airflows
                    If USOAAirFlow.Text <> "" And USOAAirflowUnit.SelectedIndex <> -1 _
                        And USOAAirflowUnit.SelectedIndex <> MultiplesUnit(7) Then
                        ' Wrap-around has one airflow field rather than a summer and winter pair.
                        ' Slot 7 tracks its unit with the same 0 cfm, 1 l/s, 2 m³/h indexing.
                        ' Unlike the airflow of products 1 to 3, this step has no LoadFromFile
                        ' guard, so it also runs while a file loads.
                        Select Case USOAAirflowUnit.SelectedIndex
                            Case 0
                                'to cfm
                                USOAAirFlow.Text =
                                    Choose(MultiplesUnit(7) + 1, USOAAirFlow.Text, lsToCFM(CDbl(USOAAirFlow.Text)), m3htoCFM(CDbl(USOAAirFlow.Text)))
                            Case 1
                                'to ls
                                USOAAirFlow.Text =
                                    Choose(MultiplesUnit(7) + 1, CFMtoLS(CDbl(USOAAirFlow.Text)), USOAAirFlow.Text, m3htoLS(CDbl(USOAAirFlow.Text)))
                            Case 2
                                'to m3h
                                USOAAirFlow.Text =
                                    Choose(MultiplesUnit(7) + 1, CFMtoM3h(CDbl(USOAAirFlow.Text)), lsToM3h(CDbl(USOAAirFlow.Text)), USOAAirFlow.Text)
                        End Select
                        MultiplesUnit(7) = USOAAirflowUnit.SelectedIndex
                    End If
                    ' For wrap-around, return airflow always mirrors outdoor airflow after
                    ' conversion. It has no conversion or MultiplesUnit slot of its own.
                    USRAAirFlow.Text = USOAAirFlow.Text

                    ' Outdoor dry bulb uses slot 9 and return dry bulb uses slot 22, each with
                    ' index 0 for °C and 1 for °F.
                    If USOADryBulb.Text <> "" And USOADryBulbUnit.SelectedIndex <> -1 _
                        And USOADryBulbUnit.SelectedIndex <> MultiplesUnit(9) Then
                        'convert value
                        USOADryBulb.Text = Choose(USOADryBulbUnit.SelectedIndex + 1, FtoC(CDbl(USOADryBulb.Text)), CtoF(CDbl(USOADryBulb.Text)))
                        MultiplesUnit(9) = USOADryBulbUnit.SelectedIndex
                    End If

                    If USRADryBulb.Text <> "" And USRADryBulbUnit.SelectedIndex <> -1 _
                        And USRADryBulbUnit.SelectedIndex <> MultiplesUnit(22) Then
                        'convert value
                        USRADryBulb.Text = Choose(USRADryBulbUnit.SelectedIndex + 1, FtoC(CDbl(USRADryBulb.Text)), CtoF(CDbl(USRADryBulb.Text)))
                        MultiplesUnit(22) = USRADryBulbUnit.SelectedIndex
                    End If

                    If Not LoadFromFile Then
                        ' Outdoor humidity uses slot 19 and return humidity uses slot 20. Each
                        ' reads the dry bulb of its own stream, turned to °C when that stream's
                        ' unit index is not 0.
                        If USOAHumidity.Text <> "" And USOAHumidityUnit.SelectedIndex <> -1 _
                        And USOAHumidityUnit.SelectedIndex <> MultiplesUnit(19) Then

                            Select Case USOAHumidityUnit.SelectedIndex

                                Case 0
                                    'To RH:
                                    USOAHumidity.Text =
                                    Choose(MultiplesUnit(19) + 1, USOAHumidity.Text,
                                            WBtoRH(Choose(USOADryBulbUnit.SelectedIndex + 1, USOADryBulb.Text, FtoC(CDbl(USOADryBulb.Text))),
                                                   CDbl(USOAHumidity.Text), 101325),
                                           WBtoRH(Choose(USOADryBulbUnit.SelectedIndex + 1, USOADryBulb.Text, FtoC(CDbl(USOADryBulb.Text))),
                                                   FtoC(CDbl(USOAHumidity.Text)), 101325))

                                ' With a single field per stream, each conversion here needs only
                                ' one Choose, with the same source order of RH, wet bulb and dew
                                ' point.
                                Case 1
                                    'To WB:
                                    USOAHumidity.Text =
                                        Choose(MultiplesUnit(19) + 1, RHtoWB(Choose(USOADryBulbUnit.SelectedIndex + 1,
                                           USOADryBulb.Text, FtoC(CDbl(USOADryBulb.Text))),
                                                   CDbl(USOAHumidity.Text), 101325),
                                                   USOAHumidity.Text,
                                                   FtoC(CDbl(USOAHumidity.Text)))
                                Case 2
                                    'To DP:
                                    USOAHumidity.Text =
                                    Choose(MultiplesUnit(19) + 1, Math.Round(CtoF(RHtoWB(Choose(USOADryBulbUnit.SelectedIndex + 1,
                                           USOADryBulb.Text, FtoC(CDbl(USOADryBulb.Text))),
                                                  CDbl(USOAHumidity.Text), 101325)), 1),
                                                  CtoF(CDbl(USOAHumidity.Text)),
                                                   USOAHumidity.Text)

                            End Select
                            MultiplesUnit(19) = USOAHumidityUnit.SelectedIndex
                        End If
                    Else
                        MultiplesUnit(19) = USOAHumidityUnit.SelectedIndex
                    End If

                    If Not LoadFromFile Then

                        If USRAHumidity.Text <> "" And USRAHumidityUnit.SelectedIndex <> -1 _
                            And USRAHumidityUnit.SelectedIndex <> MultiplesUnit(20) Then

                            Select Case USRAHumidityUnit.SelectedIndex

                                Case 0
                                    'To RH:
                                    USRAHumidity.Text =
                                    Choose(MultiplesUnit(20) + 1, USRAHumidity.Text,
                                            WBtoRH(Choose(USRADryBulbUnit.SelectedIndex + 1, USRADryBulb.Text, FtoC(CDbl(USRADryBulb.Text))),
                                                   CDbl(USRAHumidity.Text), 101325),
                                           WBtoRH(Choose(USRADryBulbUnit.SelectedIndex + 1, USRADryBulb.Text, FtoC(CDbl(USRADryBulb.Text))),
                                                   FtoC(CDbl(USRAHumidity.Text)), 101325))

                                Case 1
                                    'To WB:
                                    USRAHumidity.Text =
                                    Choose(MultiplesUnit(20) + 1, RHtoWB(Choose(USRADryBulbUnit.SelectedIndex + 1, USRADryBulb.Text, FtoC(CDbl(USRADryBulb.Text))),
                                                  CDbl(USRAHumidity.Text), 101325),
                                                   USRAHumidity.Text,
                                                   FtoC(CDbl(USRAHumidity.Text)))
                                Case 2
                                    'To DP:
                                    USRAHumidity.Text =
                                    Choose(MultiplesUnit(20) + 1, Math.Round(CtoF(RHtoWB(Choose(USRADryBulbUnit.SelectedIndex + 1,
                                           USRADryBulb.Text, FtoC(CDbl(USRADryBulb.Text))), CDbl(USRAHumidity.Text), 101325)), 1),
                                                  CtoF(CDbl(USRAHumidity.Text)),
                                                  USRAHumidity.Text)

                            End Select
                            MultiplesUnit(20) = USRAHumidityUnit.SelectedIndex
                        End If
                    Else
                        MultiplesUnit(20) = USRAHumidityUnit.SelectedIndex
                    End If
            End Select

            ' Elevation and both static pressures are shared by all products, so they are
            ' converted after the product-specific steps. Index 0 receives FTtoM or InWGtoPa of
            ' the old text, and index 1 receives MtoFT or PatoInWG.
            If Not LoadFromFile Then
                ' These shared steps run for every product, after its own conversions. While a
                ' file loads they only record units.
                If genElevation.Text <> "" And genElevationUnit.SelectedIndex <> -1 _
                And genElevationUnit.SelectedIndex <> MultiplesUnit(11) Then
                    'convert value
                    genElevation.Text = Choose(genElevationUnit.SelectedIndex + 1, FTtoM(CDbl(genElevation.Text)), MtoFT(CDbl(genElevation.Text)))
                    MultiplesUnit(11) = genElevationUnit.SelectedIndex
                End If

                ' The 375 default written on the first fill counts as being in the unit recorded
                ' in slot 16. It is converted on the first later call whose selector differs from
                ' that slot.
                If genT1StaticPress.Text <> "" And genT1StaticPressUnits.SelectedIndex <> -1 _
                And genT1StaticPressUnits.SelectedIndex <> MultiplesUnit(16) Then
                    'convert value
                    genT1StaticPress.Text = Choose(genT1StaticPressUnits.SelectedIndex + 1, InWGtoPa(CDbl(genT1StaticPress.Text)), PatoInWG(CDbl(genT1StaticPress.Text)))
                    MultiplesUnit(16) = genT1StaticPressUnits.SelectedIndex
                End If
                ' The T3 pressure follows the same rule with slot 17 and its own selector, so the
                ' two pressures may show different units.
                If genT3StaticPress.Text <> "" And genT3StaticPressUnits.SelectedIndex <> -1 _
                And genT3StaticPressUnits.SelectedIndex <> MultiplesUnit(17) Then
                    'convert value
                    genT3StaticPress.Text = Choose(genT3StaticPressUnits.SelectedIndex + 1, InWGtoPa(CDbl(genT3StaticPress.Text)), PatoInWG(CDbl(genT3StaticPress.Text)))
                    MultiplesUnit(17) = genT3StaticPressUnits.SelectedIndex
                End If
            Else
                ' When loading from a file, the saved values are already in these units, so only
                ' the unit indexes are recorded.
                MultiplesUnit(11) = genElevationUnit.SelectedIndex
                MultiplesUnit(16) = genT1StaticPressUnits.SelectedIndex
                MultiplesUnit(17) = genT3StaticPressUnits.SelectedIndex
            End If
        End If
    End Sub

#End Region
End Class
