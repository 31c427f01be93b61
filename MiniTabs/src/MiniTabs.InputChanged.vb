' Reacts to edits in any of the listed input controls of MiniTabs. It first raises
' ProductPropertiesChanged, then rewrites typed decimal separators, then applies rules chosen by
' the sender's Name. Those rules toggle and default dependent controls, fill the plate side and
' spacing lists from the plate height, and mirror paired fields such as static pressures and their
' units. Many of its own assignments change controls that are themselves in the Handles list, so
' the method re-enters itself; the paired rules copy values so that the re-entered pass settles on
' the same values. The shared flags ProductType, UnitChanged, DecimalSeparator, PlateHeightNoLimit
' and LoadFromFile steer which steps run.
Partial Public Class MiniTabs
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' One handler serves every listed text, check, list and numeric control. Because sender is
    ''' typed Object, sender.Name, sender.Text and sender.SelectionStart are resolved late at run
    ''' time, and each rule below applies only when the control's Name equals the string it tests.
    ''' </summary>
    Private Sub SomethingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles whPurge.CheckedChanged, whOAStaticPress.TextChanged, whRAStaticPress.TextChanged, _
                                                                                               genStandardFlow.CheckedChanged, genEATR_OACF.CheckedChanged, genT3StaticPress.TextChanged, genT1StaticPress.TextChanged, _
                                                                                               genElevation.TextChanged, genRAHumidityS.TextChanged, genRAHumidityW.TextChanged, genRADryBulbS.TextChanged, genRADryBulbW.TextChanged, _
                                                                                               genRAAirFlowS.TextChanged, genRAAirFlowW.TextChanged, genOAHumidityS.TextChanged, genOAHumidityW.TextChanged, _
                                                                                               genOADryBulbS.TextChanged, genOADryBulbW.TextChanged, genOAAirFlowS.TextChanged, genOAAirFlowW.TextChanged, _
                                                                                               whParallelFlow.CheckedChanged, HPSym.CheckedChanged, HPParallel.CheckedChanged, HPStainlessFrame.CheckedChanged, _
                                                                                               HPCoatingES.CheckedChanged, HPCoatingSS.CheckedChanged, HPSymElength.TextChanged, HPTubeFace.TextChanged, HPTilt.CheckedChanged, _
                                                                                               HPSymSlength.TextChanged, HPTiltAngle.TextChanged, USSpaceBetween.TextChanged, USStainlessFrame.CheckedChanged, USCoating.CheckedChanged, _
                                                                                               USTubeFace.TextChanged, PLSpecified.CheckedChanged, PLRecirculation.CheckedChanged, PLHorizontal.CheckedChanged, PLCoating.CheckedChanged, _
                                                                                               PLBypassWidth.TextChanged, PLBypassWidthUnit.SelectedValueChanged, PLHeight.SelectedIndexChanged, PLHeight.TextChanged, _
                                                                                               PLESide.SelectedValueChanged, PLSpacing.SelectedValueChanged, PLSSide.SelectedValueChanged, USFinslength.SelectedIndexChanged, _
                                                                                               USFinslength.TextChanged, HPFinslength.SelectedIndexChanged, HPFinslength.TextChanged, HPFinsIn.SelectedIndexChanged, _
                                                                                               USFinsIn.SelectedIndexChanged, USElevation.TextChanged, USRAHumidity.TextChanged, USRADryBulb.TextChanged, USOAHumidity.TextChanged, _
                                                                                               USOADryBulb.TextChanged, USOAAirFlow.TextChanged, USStdFlow.CheckedChanged, whSensibleOnly.CheckedChanged, whTotal.CheckedChanged, _
                                                                                               whDiameter.SelectedIndexChanged, whDiameter.TextChanged, HPSymSpecified.CheckedChanged, PLBypassS.CheckedChanged, _
                                                                                               PLMiddleChk.CheckedChanged, PLSideChk.CheckedChanged, PLBypassE.CheckedChanged, whRAStaticPressUnits.SelectedIndexChanged, _
                                                                                               whOAStaticPressUnits.SelectedIndexChanged, genT3StaticPressUnits.SelectedIndexChanged, genT1StaticPressUnits.SelectedIndexChanged, _
                                                                                               HPRows.ValueChanged, USRows.ValueChanged, whCorrugation.SelectedIndexChanged, WhPurgeAngle.SelectedIndexChanged, WhRPM.TextChanged, _
                                                                                               PLLabSeal.CheckedChanged, HPVert.CheckedChanged, HPDP.CheckedChanged, PL_UL.CheckedChanged, whFieldInsta.CheckedChanged, _
                                                                                               whPassive.CheckedChanged, whCheckBoxRPM.CheckedChanged

        ' The event is raised before any normalization or rule below runs, so listeners see the
        ' value as typed. For a plate product it waits until a plate type is chosen, since
        ' SelectedIndex -1 means none. In every case, UnitChanged set to True suppresses it.
        If ProductType = ProdType.Plate And cboPlateType.SelectedIndex <> -1 Then
            If UnitChanged = False Then
                RaiseEvent ProductPropertiesChanged(sender)
            End If
        ElseIf ProductType <> ProdType.Plate Then
            If UnitChanged = False Then
                RaiseEvent ProductPropertiesChanged(sender)
            End If
        End If

        ' Only a control whose run-time type is exactly TextBox is normalized; the combo boxes,
        ' check boxes and numeric controls in the list skip this step.
        If sender.GetType().ToString = "System.Windows.Forms.TextBox" Then
            ' Assigning Text moves the caret, so its position is read first and put back
            ' afterwards.
            Dim start As Integer = sender.SelectionStart
            ' The separator that is not DecimalSeparator is swapped for it, e.g. with
            ' DecimalSeparator "," the text "1.5" becomes "1,5". A changed text raises TextChanged
            ' and re-enters this handler, where the second pass finds nothing left to replace.
            sender.text = If(Replace(sender.text, IIf(DecimalSeparator = ".", ",", "."), DecimalSeparator), "")

            ' The caret is restored only when it still falls inside or at the end of the new text.
            If sender.text.length >= start Then
                sender.SelectionStart = start
            End If
        End If

        ' The rules below are in inches, so a diameter listed in mm is compared in inches.
        Dim DiameterIN As Object = IIf(whDiameterUnit.SelectedIndex = 0, MMtoIN(whDiameter.SelectedItem), whDiameter.SelectedItem)
        ' whFieldInsta is locked for diameters of exactly 48, 54 or 132 inches and editable
        ' otherwise, and any diameter up to 54 clears it. For example, 48 ends locked and
        ' unchecked, while 60 ends editable with its state kept.
        If sender.name = "whDiameter" Then
            whFieldInsta.Enabled = (DiameterIN <> 48 And DiameterIN <> 54 And DiameterIN <> 132)

            If DiameterIN <= 54 Then
                whFieldInsta.Checked = False
            End If
        End If

        ' Any diameter from 132 inches up forces the box on, so 132 ends locked and checked, while
        ' 140 ends checked but still editable.
        If sender.name = "whDiameter" And DiameterIN >= 132 Then
            whFieldInsta.Checked = True
        End If

        ' Choosing whTotal or whSensibleOnly restores the full layout. The RPM input is hidden,
        ' the purge, static pressure and genEATR_OACF inputs are shown, and the general tab is
        ' reset to a fixed set of design conditions.
        If sender.name = "whTotal" Or sender.name = "whSensibleOnly" Then


            whCheckBoxRPM.Enabled = False
            whCheckBoxRPM.Visible = False
            WhRPM.Enabled = False
            WhRPM.Visible = False
            whParallelFlow.Enabled = True
            whParallelFlow.Visible = True

            ' The selector is the literal "F", so only the Case "F" branch runs and both dry-bulb
            ' unit lists end on index 1.
            Select Case "F"
                Case "C"
                    genOADryBulbUnit.SelectedIndex = 0
                    genRADryBulbUnit.SelectedIndex = 0
                Case "F"
                    genOADryBulbUnit.SelectedIndex = 1
                    genRADryBulbUnit.SelectedIndex = 1
            End Select
            ' Likewise, the literal "CFM" puts both airflow unit lists on index 0.
            Select Case "CFM"
                Case "CFM"
                    genOAAirflowUnit.SelectedIndex = 0
                    genRAAirflowUnit.SelectedIndex = 0

                Case "l_s"
                    genOAAirflowUnit.SelectedIndex = 1
                    genRAAirflowUnit.SelectedIndex = 1

                Case "m3_h"
                    genOAAirflowUnit.SelectedIndex = 2
                    genRAAirflowUnit.SelectedIndex = 2

            End Select

            ' The literal "WB_F" puts both humidity unit lists on index 2 in this mode.
            Select Case "WB_F"
                Case "HR"
                    'For Humidity
                    genOAHumidityUnit.SelectedIndex = 0
                    genRAHumidityUnit.SelectedIndex = 0
                Case "WB_C"
                    'For Humidity
                    genOAHumidityUnit.SelectedIndex = 1
                    genRAHumidityUnit.SelectedIndex = 1
                Case "WB_F"
                    genOAHumidityUnit.SelectedIndex = 2
                    genRAHumidityUnit.SelectedIndex = 2
            End Select

            ' Each of these fields is in the Handles list, so each assignment that changes its
            ' text re-enters this handler. Each such pass raises ProductPropertiesChanged again
            ' unless UnitChanged is True.
            genOADryBulbS.Text = 91.99
            genOADryBulbW.Text = 32
            genRADryBulbS.Text = 75
            genRADryBulbW.Text = 70

            genOAHumidityS.Text = 76.6
            genOAHumidityW.Text = 27
            genRAHumidityS.Text = 62.6
            genRAHumidityW.Text = 52.9

            genOAAirFlowS.Text = 5000
            genOAAirFlowW.Text = 5000
            genRAAirFlowS.Text = 5000
            genRAAirFlowW.Text = 5000

            'The lables in the general tab for Outdoor air streams
            Label6.Text = "Outdoor air"
            Label10.Text = "Return air"

            whPurge.Enabled = True
            whPurge.Visible = True
            whPurge.Checked = False
            WhPurgeAngle.Enabled = True
            WhPurgeAngle.Visible = True
            WhPurgeAngle.Text = 0

            Label24.Visible = True
            Label40.Visible = True
            Label50.Visible = True

            whOAStaticPress.Enabled = True
            whOAStaticPress.Visible = True
            ' Setting whOAStaticPress re-enters the handler with it as sender, which copies both
            ' wh pressures into genT1StaticPress and genT3StaticPress. The explicit gen values set
            ' below therefore agree with them.
            whOAStaticPress.Text = 1.5
            whRAStaticPress.Enabled = True
            whRAStaticPress.Visible = True
            whRAStaticPress.Text = 0

            whOAStaticPressUnits.Enabled = True
            whOAStaticPressUnits.Visible = True

            whRAStaticPressUnits.Enabled = True
            whRAStaticPressUnits.Visible = True

            genEATR_OACF.Enabled = True
            genEATR_OACF.Visible = True
            ' genEATR_OACF starts checked in this mode and unchecked in the whPassive mode.
            genEATR_OACF.Checked = True

            Label17.Visible = True
            Label18.Visible = True

            genT1StaticPress.Enabled = True
            genT1StaticPress.Visible = True
            genT1StaticPress.Text = 1.5
            genT3StaticPress.Enabled = True
            genT3StaticPress.Visible = True
            genT3StaticPress.Text = 0

            genT1StaticPressUnits.Enabled = True
            genT1StaticPressUnits.Visible = True
            genT3StaticPressUnits.Enabled = True
            genT3StaticPressUnits.Visible = True

            ' Label42, Label43, Label47 and Label48 are hidden by both mode branches.
            Label42.Visible = False
            Label43.Visible = False
            Label47.Visible = False
            Label48.Visible = False

        ElseIf sender.name = "whPassive" Then
            whCheckBoxRPM.Enabled = True
            whCheckBoxRPM.Visible = True
            WhRPM.Enabled = True
            WhRPM.Visible = True

            whParallelFlow.Enabled = False
            whParallelFlow.Visible = False
            whPurge.Enabled = False
            whPurge.Visible = False
            whPurge.Checked = False
            WhPurgeAngle.Enabled = False
            WhPurgeAngle.Visible = False
            ' Hidden inputs are reset as well, so values from the other mode are not kept while
            ' they cannot be seen or edited.
            WhPurgeAngle.Text = 0

            Label24.Visible = False
            Label40.Visible = False
            Label50.Visible = False

            whOAStaticPress.Enabled = False
            whOAStaticPress.Visible = False
            whOAStaticPress.Text = 0
            whRAStaticPress.Enabled = False
            whRAStaticPress.Visible = False
            whRAStaticPress.Text = 0

            whOAStaticPressUnits.Enabled = False
            whOAStaticPressUnits.Visible = False

            whRAStaticPressUnits.Enabled = False
            whRAStaticPressUnits.Visible = False

            genEATR_OACF.Enabled = False
            genEATR_OACF.Visible = False
            genEATR_OACF.Checked = False

            Label17.Visible = False
            Label18.Visible = False

            genT1StaticPress.Enabled = False
            genT1StaticPress.Visible = False
            genT1StaticPress.Text = 0
            genT3StaticPress.Enabled = False
            genT3StaticPress.Visible = False
            genT3StaticPress.Text = 0

            genT1StaticPressUnits.Enabled = False
            genT1StaticPressUnits.Visible = False
            genT3StaticPressUnits.Enabled = False
            genT3StaticPressUnits.Visible = False

            Label42.Visible = False
            Label43.Visible = False
            Label47.Visible = False
            Label48.Visible = False

            Select Case "F"
                Case "C"
                    genOADryBulbUnit.SelectedIndex = 0
                    genRADryBulbUnit.SelectedIndex = 0
                Case "F"
                    genOADryBulbUnit.SelectedIndex = 1
                    genRADryBulbUnit.SelectedIndex = 1
            End Select
            Select Case "CFM"
                Case "CFM"
                    genOAAirflowUnit.SelectedIndex = 0
                    genRAAirflowUnit.SelectedIndex = 0

                Case "l_s"
                    genOAAirflowUnit.SelectedIndex = 1
                    genRAAirflowUnit.SelectedIndex = 1

                Case "m3_h"
                    genOAAirflowUnit.SelectedIndex = 2
                    genRAAirflowUnit.SelectedIndex = 2

            End Select

            ' Here the literal "HR" puts both humidity lists on index 0, unlike index 2 in the
            ' other mode.
            Select Case "HR"
                Case "HR"
                    'For Humidity
                    genOAHumidityUnit.SelectedIndex = 0
                    genRAHumidityUnit.SelectedIndex = 0
                Case "WB_C"
                    'For Humidity
                    genOAHumidityUnit.SelectedIndex = 1
                    genRAHumidityUnit.SelectedIndex = 1
                Case "WB_F"
                    genOAHumidityUnit.SelectedIndex = 2
                    genRAHumidityUnit.SelectedIndex = 2
            End Select

            genOADryBulbS.Text = 50
            genOADryBulbW.Text = 50
            genRADryBulbS.Text = 73.4
            genRADryBulbW.Text = 73.4

            genOAHumidityS.Text = 95
            genOAHumidityW.Text = 95
            genRAHumidityS.Text = 40
            genRAHumidityW.Text = 40

            genOAAirFlowS.Text = 6000
            genOAAirFlowW.Text = 6000
            genRAAirFlowS.Text = 6000
            genRAAirFlowW.Text = 6000

            'The lables in the general tab for Outdoor air streams
            Label6.Text = "Cooling coil leaving air"

            ' Together with Label6 above, Label10 is renamed for this mode's two streams; choosing
            ' whTotal or whSensibleOnly restores "Outdoor air" and "Return air".
            Label10.Text = "Regeneration air"

        End If

        ' The bypass width and its unit can be edited only while PLSpecified is checked.
        If sender.name = "PLSpecified" Then
            PLBypassWidth.Enabled = PLSpecified.Checked
            PLBypassWidthUnit.Enabled = PLSpecified.Checked
        End If

        ' Checking HPCoatingES also checks HPCoatingSS, and unchecking it clears it; a change to
        ' HPCoatingSS alone does not feed back.
        If sender.name = "HPCoatingES" Then
            HPCoatingSS.Checked = HPCoatingES.Checked
        End If

        ' HPSym and HPSymSpecified are kept opposite. The assignment to HPSymSpecified.Checked
        ' re-enters this handler and runs the HPSymSpecified rule below, so turning HPSym on also
        ' zeros and disables both length fields.
        If sender.name = "HPSym" Then
            HPSymSpecified.Enabled = Not HPSym.Checked
            HPSymSpecified.Checked = Not HPSym.Checked
        End If

        ' USRAAirFlow always takes the outdoor airflow text.
        If sender.name = "USOAAirFlow" Then
            USRAAirFlow.Text = USOAAirFlow.Text
        End If

        If sender.name = "HPSymSpecified" Then

            ' The lengths are zeroed while HPSymSpecified is off. The length rule at the end
            ' requires that box to be checked, so the zeroing does not trigger a recomputation of
            ' one length from the other.
            If Not HPSymSpecified.Checked Then
                HPSymSlength.Text = 0
                HPSymElength.Text = 0
            End If

            Label45.Enabled = HPSymSpecified.Checked
            Label23.Enabled = HPSymSpecified.Checked

            HPSymSlength.Enabled = HPSymSpecified.Checked
            HPSymElength.Enabled = HPSymSpecified.Checked

            Label41.Enabled = HPSymSpecified.Checked
            Label49.Enabled = HPSymSpecified.Checked
        End If

        Dim Inches As Boolean
        Dim Slength, Elength As Double

        ' Every plate type except PHE500 goes through this block, which snaps PLHeight and mirrors
        ' the side lists. Any exception here is swallowed, leaving the control as typed.
        If cboPlateType.SelectedItem <> "PHE500 & PHE500UL" And ProductType = ProdType.Plate Then
            Try
                ' For IPE5 the height is rounded to the nearest half. "7.3" doubles to 14.6,
                ' rounds to 15 and becomes 7.5, and "7.25" doubles to 14.5 and rounds away from
                ' zero to the same 7.5. Text with nothing after the ".", such as "7.", is left
                ' alone so typing can continue.
                If cboPlateType.SelectedItem = "IPE5" And sender.name = "PLHeight" Then
                    Try
                    Dim Numbers() As String
                    Numbers = Split(sender.text, ".")
                    If Numbers.Length > 1 Then
                        If Numbers(1) <> "" Then
                            Dim tmpFloat As Single

                            tmpFloat = CSng(sender.Text) * 2
                            ' The new text re-enters the handler; 7.5 doubled is already whole, so
                            ' the second pass leaves it unchanged.
                            sender.Text = Math.Round(tmpFloat, MidpointRounding.AwayFromZero) / 2

                        End If
                    End If
                    Catch
                    End Try
                ElseIf (cboPlateType.SelectedItem = "IPE6" Or cboPlateType.SelectedItem = "IPE6-IP" Or cboPlateType.SelectedItem = "IPE6-PM") And sender.name = "PLHeight" Then
                    Try

                        Dim Numbers() As String
                        Dim n As Integer

                        ' Split with an empty delimiter returns the whole text as the single
                        ' element, so Numbers(0).Length is the length of the typed text.
                        Numbers = Split(sender.text, "")
                        ' Converting the text to Integer throws on non-numeric input, which the
                        ' Catch below absorbs.
                        n = sender.Text

                        ' Two-digit heights of 24 or more snap to the nearest multiple of 4: 26
                        ' gives 6.5, which rounds away from zero to 7, so 28. Heights below 24 are
                        ' left alone while typing.
                        If Numbers(0).Length = 2 Then
                            If n >= 24 Then
                                If Not PlateHeightNoLimit Then sender.Text = Math.Round(n / 4, MidpointRounding.AwayFromZero) * 4
                            End If
                        ElseIf Numbers(0).Length = 3 Then

                            ' Three-digit heights always snap unless PlateHeightNoLimit is set,
                            ' e.g. 101 gives 25.25, which rounds to 25, so 100.
                            If Not PlateHeightNoLimit Then sender.Text = Math.Round(n / 4, MidpointRounding.AwayFromZero) * 4

                        ElseIf Numbers(0).Length > 3 Then
                            ' Longer entries are cut to their first three digits, e.g. 1234
                            ' becomes 123, whether or not PlateHeightNoLimit is set. The
                            ' re-entered pass then snaps 123 to 124 unless that flag is set.
                            Dim tmpS As String
                            tmpS = n.ToString
                            tmpS = tmpS.Substring(0, 3)
                            tmpS = CInt(tmpS)

                            sender.Text = tmpS

                        End If

                    Catch
                    End Try

                End If

                ' PLSSide and PLESide are kept on the same index. PHE500 never reaches this
                ' pairing; its own branch loads one item into each list instead.
                If sender.name = "PLSSide" Then
                    'SHOULD CHANGE PLESIDE ACCRODING TO PLSSIDE
                    PLESide.SelectedIndex = PLSSide.SelectedIndex

                ElseIf sender.name = "PLESide" Then
                    'SHOULD CHANGE PLSSIDE ACCRODING TO PLESIDE
                    PLSSide.SelectedIndex = PLESide.SelectedIndex
                End If

                ' The side unit lists are paired the same way, index for index.
                If sender.name = "PLSSideUnit" Then
                    'SHOULD CHANGE PLESIDE ACCRODING TO PLSSIDE
                    PLESideUnit.SelectedIndex = PLSSideUnit.SelectedIndex

                ElseIf sender.name = "PLESideUnit" Then
                    'SHOULD CHANGE PLSSIDE ACCRODING TO PLESIDE
                    PLSSideUnit.SelectedIndex = PLESideUnit.SelectedIndex
                End If
            Catch
            End Try
        End If

        ' For PHE500 the plate height alone decides the only allowed S side, E side and spacing:
        ' each list is cleared, given one value and selected. When a unit list is on index 0,
        ' values pass through INtoMM; otherwise they are used as written. For example, height 7 in
        ' inches gives sides of 12 and spacing 0.1, and any height not in the table gives 23 and
        ' 0.12.
        If cboPlateType.SelectedItem = "PHE500 & PHE500UL" And ProductType = ProdType.Plate Then

            If sender.name = "PLHeight" Then

                Try

                    ' PLHeight.Text is compared with a number, so the text is converted first;
                    ' empty or non-numeric text throws, and the Catch leaves the lists as they
                    ' were.
                    If PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(6), 6) Then

                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(10), 10))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(10), 10))

                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.11), 0.11))

                        ' Selecting index 0 of each refilled list raises its change event and
                        ' re-enters this handler. That pass does not have PLHeight as sender, so
                        ' the lists are not refilled again.
                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    ElseIf PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(7), 7) Then

                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.1), 0.1))

                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    ElseIf PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(13), 13) Then
                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.12), 0.12))

                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    ElseIf PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(13.1), 13.1) Then
                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.11), 0.11))

                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    Else
                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(23), 23))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(23), 23))

                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.12), 0.12))

                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    End If

                Catch
                End Try
            End If

        End If

        ' For ICS1 the sides are 12 at both listed heights. At 9 the spacing list offers 0.08 and
        ' 0.11 with 0.08 selected, and at 13 it offers only 0.08. With no Else branch, any other
        ' height leaves all three lists as they were.
        If cboPlateType.SelectedItem = "ICS1" And ProductType = ProdType.Plate Then

            If sender.name = "PLHeight" Then

                Try

                    If PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(9), 9) Then

                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.08), 0.08))
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.11), 0.11))

                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    ElseIf PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(13), 13) Then

                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.08), 0.08))

                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    End If
                Catch
                End Try
            End If

        End If

        ' For ICE2, height 7 gives sides of 12 and spacing 0.09, 7.5 gives 10.9 with spacing 0.08
        ' or 0.11, 12.375 gives 12 and 0.08, 13 gives 12 and 0.1, and any other height gives 13.5
        ' and 0.09. Units follow the same index-0 rule as for PHE500.
        If cboPlateType.SelectedItem = "ICE2" And ProductType = ProdType.Plate Then
            If sender.name = "PLHeight" Then
                Try
                    If PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(7), 7) Then
                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(12), 12))
                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.09), 0.09))
                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    ElseIf PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(7.5), 7.5) Then
                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(10.9), 10.9))
                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(10.9), 10.9))
                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.08), 0.08))
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.11), 0.11))
                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    ElseIf PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12.375), 12.375) Then

                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12), 12))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(12), 12))
                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.08), 0.08))
                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0
                    ElseIf PLHeight.Text = IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(13), 13) Then

                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(12), 12))
                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(12), 12))
                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.1), 0.1))
                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0

                    Else


                        PLSSide.Items.Clear()
                        PLSSide.Items.Add(IIf(PLSSideUnit.SelectedIndex = 0, INtoMM(13.5), 13.5))

                        PLESide.Items.Clear()
                        PLESide.Items.Add(IIf(PLESideUnit.SelectedIndex = 0, INtoMM(13.5), 13.5))

                        PLSpacing.Items.Clear()
                        PLSpacing.Items.Add(IIf(PLSpacingUnit.SelectedIndex = 0, INtoMM(0.09), 0.09))

                        PLSSide.SelectedIndex = 0
                        PLESide.SelectedIndex = 0
                        PLSpacing.SelectedIndex = 0
                    End If

                Catch
                End Try
            End If


        End If


        Try

            ' Static pressure units are kept pairwise equal: whOAStaticPressUnits with
            ' genT1StaticPressUnits, and whRAStaticPressUnits with genT3StaticPressUnits. Both
            ' pairs are copied whichever one changed, and each copy re-enters with the other side
            ' as sender, which copies the same indexes back. An index the target list cannot hold
            ' throws and is swallowed.
            If sender.name = "whOAStaticPressUnits" Or sender.name = "whRAStaticPressUnits" Then

                genT1StaticPressUnits.SelectedIndex = whOAStaticPressUnits.SelectedIndex
                genT3StaticPressUnits.SelectedIndex = whRAStaticPressUnits.SelectedIndex

            ElseIf sender.name = "genT1StaticPressUnits" Or sender.name = "genT3StaticPressUnits" Then

                whOAStaticPressUnits.SelectedIndex = genT1StaticPressUnits.SelectedIndex
                whRAStaticPressUnits.SelectedIndex = genT3StaticPressUnits.SelectedIndex

            End If
        Catch

        End Try


        ' Pressure values are mirrored the same way. Typing 2 in whOAStaticPress sets
        ' genT1StaticPress to 2 and genT3StaticPress to the current whRAStaticPress text, and the
        ' re-entered pass copies back the same texts.
        If (sender.name = "whOAStaticPress" Or sender.name = "whRAStaticPress") Then
            genT1StaticPress.Text = whOAStaticPress.Text
            genT3StaticPress.Text = whRAStaticPress.Text
        ElseIf sender.name = "genT1StaticPress" Or sender.name = "genT3StaticPress" Then
            whOAStaticPress.Text = genT1StaticPress.Text
            whRAStaticPress.Text = genT3StaticPress.Text
        End If

        ' While LoadFromFile is True, the two symmetric lengths are left as loaded instead of
        ' being derived from each other.
        If Not LoadFromFile Then


            ' With HPSymSpecified checked, E is derived as HPFinslength minus 4 minus S, rounded
            ' to 2 places. The 4 is in inches when HPFinslengthUnit is above index 0 and is passed
            ' through INtoMM otherwise. For example, in inches, fins 40 and S 10 give E 26.
            If sender.name = "HPSymSlength" And HPSymSpecified.Checked = True Then
                ' An empty S length is skipped, since the subtraction needs a number.
                If HPSymSlength.Text <> "" Then

                    Inches = IIf(HPFinslengthUnit.SelectedIndex > 0, True, False)

                    Slength = HPFinslength.Text
                    ' Setting HPSymElength re-enters this handler with it as sender, which
                    ' computes S = 40 - 4 - 26 = 10, the value already there, so the pair settles.
                    HPSymElength.Text = Math.Round(Slength - IIf(Inches, 4, INtoMM(4)) - IIf(Inches, HPSymSlength.Text, HPSymSlength.Text), 2)
                End If
                Exit Sub
            ElseIf sender.name = "HPSymElength" And HPSymSpecified.Checked = True Then
                If HPSymElength.Text <> "" Then

                    Inches = IIf(HPFinslengthUnit.SelectedIndex > 0, True, False)

                    Elength = HPFinslength.Text
                    ' This is the reverse of the rule above: S is HPFinslength minus 4 minus E, so
                    ' fins 40 and E 26 give S 10.
                    HPSymSlength.Text = Math.Round(Elength - IIf(Inches, 4, INtoMM(4)) - IIf(Inches, HPSymElength.Text, HPSymElength.Text), 2)
                End If
            End If
        End If

    End Sub

End Class
