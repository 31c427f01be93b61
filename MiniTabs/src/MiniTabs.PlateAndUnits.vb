Partial Public Class MiniTabs
    Inherits UserControl

    Public WithEvents Panel1 As Panel
    Public WithEvents PL_UL As CheckBox

    Private Sub cboPlateType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPlateType.SelectedIndexChanged
        ' Keeps its value between calls, so reselecting the plate already shown does nothing, not
        ' even raising PlateSelChanged.
        Static ElementPrecedent As String = ""

        'Pour éliminer cette 1ere opération qui est un reset
        If ElementPrecedent <> cboPlateType.SelectedItem Then
            SomethingChanged(sender, e)
            FillDefaultValues()
            ' The description is picked by the selected plate's name, since IPE6-IP and SAM are
            ' only listed when enabled. With no selection (-1), Choose(0) gives Nothing.
            txtPlateDescription.Text = Choose(Array.IndexOf({"ICS1", "ICE2", "ICCO1", "Milazo", "PHE500 & PHE500UL", "IPE5", "IPE6-IP", "SAM", "IPE6-PM"}, cboPlateType.SelectedItem) + 1, "Residential Sensible core ICS1", "Residential Enthalpy core ICE2", _
                "Counterflow Enthalpy core ICCO1", "Milazo Product", "Commercial Sensible core PHE500 & PHE500UL", "Commercial Enthalpy core IPE5", "Commercial Enthalpy core IPE6-IP", _
                "Commercial Hybride core SAM", "Commercial Enthalpy core IPE6-PM")

            Select Case cboPlateType.SelectedItem
                ' PL_UL is only shown in these two cases. Any other plate hides it.
                Case "PHE500 & PHE500UL"
                    PL_UL.Visible = (cboPlateType.SelectedItem = "PHE500 & PHE500UL")
                Case "ICS1"
                    PL_UL.Visible = (cboPlateType.SelectedItem = "ICS1")
                Case Else
                    PL_UL.Visible = False
            End Select

            PLCoating.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"

            Button1.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"
            PLBypassS.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"
            Panel1.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"

            PLSpecified.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"

            PLBypassWidth.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"
            PLLabSeal.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"
            PLBypassWidthUnit.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"
            PLHorizontal.Visible = cboPlateType.SelectedItem = "Milazo" Or cboPlateType.SelectedItem = "Milazo F"
            ' This must come after the Milazo line above, or that line would hide it again for
            ' SAM.
            If cboPlateType.SelectedItem = "SAM" Then
                PLHorizontal.Visible = True
            End If

            ' Raised last, so handlers see the defaults and visibility already applied.
            RaiseEvent PlateSelChanged(sender, cboPlateType.SelectedItem)

        End If


        ElementPrecedent = cboPlateType.SelectedItem

    End Sub

    ''' <summary>
    ''' "Reset Bypass" puts the bypass inputs back to their designer defaults: no bypass side, no
    ''' position, not specified and a width of 0. A chosen radio button cannot be unchosen otherwise.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PLBypassS.Checked = False
        PLBypassE.Checked = False
        PLSideChk.Checked = False
        PLMiddleChk.Checked = False
        PLSpecified.Checked = False
        PLBypassWidth.Text = 0
    End Sub

    ''' <summary>
    ''' A unit change converts the shown values through FillDefaultValues, which compares each unit
    ''' with the one recorded in MultiplesUnit. UnitChanged keeps SomethingChanged from reporting the
    ''' rewritten texts as property changes.
    ''' </summary>
    Private Sub UnitSelectionChanged(sender As Object, e As EventArgs) Handles HPFinslengthUnit.SelectedIndexChanged, PLESideUnit.SelectedIndexChanged, _
        PLHeightUnit.SelectedIndexChanged, PLSSideUnit.SelectedIndexChanged, PLSpacingUnit.SelectedIndexChanged, USFinslengthUnit.SelectedIndexChanged, _
        USOAAirflowUnit.SelectedIndexChanged, USOADryBulbUnit.SelectedIndexChanged, USOAHumidityUnit.SelectedIndexChanged, USRAHumidityUnit.SelectedIndexChanged, _
        USSpaceBetweenUnit.SelectedIndexChanged, genElevationUnit.SelectedIndexChanged, genOAAirflowUnit.SelectedIndexChanged, genOADryBulbUnit.SelectedIndexChanged, _
        genOAHumidityUnit.SelectedIndexChanged, genRAAirflowUnit.SelectedIndexChanged, genRADryBulbUnit.SelectedIndexChanged, genRAHumidityUnit.SelectedIndexChanged, _
        whDiameterUnit.SelectedIndexChanged
        UnitChanged = True
        FillDefaultValues()
        UnitChanged = False
    End Sub

    Private Sub PLSSide_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PLSSide.SelectedIndexChanged
        'SHOULD CHANGE PLESIDE ACCRODING TO PLSSIDE
        PLESide.SelectedIndex = PLSSide.SelectedIndex
    End Sub
End Class
