''' <summary>
''' Lets the user choose which report sections and figures are produced, by mirroring flags held on
''' the Reportstd and Graphics objects of synolorApp.Construction. On Shown, each master checkbox is
''' loaded from its stored flag and its toggle routine runs. The toggle enables or disables the
''' dependent boxes, clears their flags when the master is off, and copies the stored values into
''' them. The master handlers write their flag to the model at once and rerun the toggle, so
''' switching a master off clears its dependent flags immediately. The dependent boxes, the force
''' boxes and the section count are written to the model only in GetGUIValues, which the OK handler
''' calls.
''' </summary>
Public Class dlgUtskriftsVal
    Private Sub dlgUtskriftsVal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Start with the bending energy selcetion boxes
        chkULS_IncludeBending.Checked = synolorApp.Construction.Reportstd.IncludeULSBending
        ' Assigning Checked raises CheckedChanged only when the value changes, and that handler
        ' also runs Bending_toggle. This direct call covers the case where the value is unchanged
        ' and no event fires.
        Bending_toggle()

        'Next the shear
        chkULS_IncludeShear.Checked = synolorApp.Construction.Reportstd.IncludeULSShear
        Shear_toggle()

        ' Next SLS
        chkSLS_Bending.Checked = synolorApp.Construction.Reportstd.IncludeSLSBending
        SLS_toggle()

        ' Plane is kept as a Graphics flag rather than a Reportstd flag, but it follows the same
        ' load-then-toggle order.
        chkPlane.Checked = synolorApp.Construction.Graphics.ifPlane.Value
        Plane_toggle()

        'Next if Fatigue
        chkFatigue.Checked = synolorApp.Construction.Reportstd.IncludeFatigue
        Fatigue_toggle()

        ' Next if moments and normal forces should be included in figures
        chkULS_MEd.Checked = synolorApp.Construction.Graphics.ifULS_Force_MEd.Value
        chkULS_NEd.Checked = synolorApp.Construction.Graphics.ifULS_Force_NEd.Value
        chkSLS_MEd.Checked = synolorApp.Construction.Graphics.ifSLS_Force_MEd.Value
        chkSLS_NEd.Checked = synolorApp.Construction.Graphics.ifSLS_Force_NEd.Value

        ' Next the number of sections
        edtAntalSnitt.Text = CStr(synolorApp.Construction.Reportstd.Antalsnitt.num)
        ' A new ToolTip is created each time this handler runs. The text is Swedish when the
        ' current language is Sv and English otherwise.
        Dim Formtip_As As New System.Windows.Forms.ToolTip()
        If clsfrm.CurrentLanguage = enumLanguage.Sv Then
            Formtip_As.SetToolTip(edtAntalSnitt, "Antal sektioner mellan stöd")
        Else
            Formtip_As.SetToolTip(edtAntalSnitt, "Number of sections between support")
        End If
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' Get current information provided by the GUI
        Call GetGUIValues()
        ' Hide leaves the form instance and its control states in place instead of disposing them.
        Hide()
    End Sub


    ''' <summary>
    ''' Copies every checkbox and the section count into the model. chkSLS_Bending feeds two
    ''' settings, IncludeSLSBending and ifSLS_AsCalc_Curves. Dependent flags that a toggle forced to
    ''' False stay False here, because their disabled boxes were unchecked at the same time.
    ''' </summary>
    Private Sub GetGUIValues()

        With synolorApp.Construction

            ' Bending
            .Reportstd.IncludeULSBending = chkULS_IncludeBending.Checked
            .Graphics.ifULS_As_Requirement.Value = chkULS_Bending_Requirement.Checked
            .Graphics.ifULS_BendingSpecification.Value = chkULS_BendingSpecification.Checked

            ' Shear
            .Reportstd.IncludeULSShear = chkULS_IncludeShear.Checked
            .Graphics.ifULS_ShearDesignForces.Value = chkULS_ShearSpecification.Checked
            .Graphics.ifULS_Asw_Requirement.Value = chkULS_ShearRequirement.Checked
            ' Shear capacity check
            .Graphics.ifULS_Asw_Capacity.Value = chkULS_ShearCapacity.Checked

            ' SLS
            .Reportstd.IncludeSLSBending = chkSLS_Bending.Checked
            .Reportstd.IncludeSLSCrackControl = chkSLS_CrackControl.Checked
            .Graphics.ifSLS_AsCalc_Curves.Value = chkSLS_Bending.Checked

            'Fatigue
            .Reportstd.IncludeFatigue = chkFatigue.Checked
            .Graphics.ifFatigueSst.Value = chkFatigue_graphics.Checked

            .Graphics.ifPlane.Value = chkPlane.Checked
            .Graphics.ifBendingAmount_min.Value = chkBending_min.Checked
            .Graphics.ifBendingAmount_max.Value = chkBending_max.Checked
            .Graphics.ifShearAmount.Value = chkShear.Checked

            .Graphics.ifULS_Force_MEd.Value = chkULS_MEd.Checked
            .Graphics.ifULS_Force_NEd.Value = chkULS_NEd.Checked
            .Graphics.ifSLS_Force_MEd.Value = chkSLS_MEd.Checked
            .Graphics.ifSLS_Force_NEd.Value = chkSLS_NEd.Checked

            ' The number of sections
            .Reportstd.Antalsnitt.txt = edtAntalSnitt.Text

        End With
    End Sub


    ''' <summary>
    ''' The flag is written before the toggle runs because Bending_toggle reads the model, not the
    ''' checkbox.
    ''' </summary>
    Private Sub chkULS_bending_CheckedChanged(sender As Object, e As EventArgs) Handles chkULS_IncludeBending.CheckedChanged
        ' Bending energy for ULS
        synolorApp.Construction.Reportstd.IncludeULSBending = chkULS_IncludeBending.Checked
        Bending_toggle()
    End Sub

    Private Sub chkULS_shear_CheckedChanged(sender As Object, e As EventArgs) Handles chkULS_IncludeShear.CheckedChanged
        ' Shear for ULS
        synolorApp.Construction.Reportstd.IncludeULSShear = chkULS_IncludeShear.Checked
        Shear_toggle()
    End Sub

    Private Sub chkSLS_bending_CheckedChanged(sender As Object, e As EventArgs) Handles chkSLS_Bending.CheckedChanged
        ' Bending for SLS
        synolorApp.Construction.Reportstd.IncludeSLSBending = chkSLS_Bending.Checked
        SLS_toggle()
    End Sub

    Private Sub chkFatigue_CheckedChanged(sender As Object, e As EventArgs) Handles chkFatigue.CheckedChanged
        ' Fatigue
        synolorApp.Construction.Reportstd.IncludeFatigue = chkFatigue.Checked
        Fatigue_toggle()
    End Sub

    Private Sub chkPlane_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlane.CheckedChanged
        synolorApp.Construction.Graphics.ifPlane.Value = chkPlane.Checked
        Plane_toggle()
    End Sub

    ''' <summary>
    ''' Example: with IncludeULSBending False, both dependent boxes are disabled and both graphics
    ''' flags are set to False, so the boxes come out unchecked. Switching the master back on
    ''' re-enables the boxes but leaves them unchecked, because the cleared flags are not restored.
    ''' </summary>
    Private Sub Bending_toggle()

        Dim ifBending As Boolean
        ifBending = synolorApp.Construction.Reportstd.IncludeULSBending
        chkULS_Bending_Requirement.Enabled = ifBending
        chkULS_BendingSpecification.Enabled = ifBending
        If ifBending = False Then
            'NOTE setting output only false ie. the default
            synolorApp.Construction.Graphics.ifULS_As_Requirement.Value = False
            synolorApp.Construction.Graphics.ifULS_BendingSpecification.Value = False
        End If
        ' The boxes are refreshed from the model, so while the master is on they show the stored
        ' flags.
        chkULS_Bending_Requirement.Checked = synolorApp.Construction.Graphics.ifULS_As_Requirement.Value
        chkULS_BendingSpecification.Checked = synolorApp.Construction.Graphics.ifULS_BendingSpecification.Value


    End Sub

    ''' <summary>
    ''' Follows the same pattern as Bending_toggle for the three shear output boxes. When shear is
    ''' excluded, all three graphics flags become False before the boxes are refreshed.
    ''' </summary>
    Private Sub Shear_toggle()
        Dim ifVerification As Boolean
        ifVerification = synolorApp.Construction.Reportstd.IncludeULSShear
        chkULS_ShearSpecification.Enabled = ifVerification
        chkULS_ShearRequirement.Enabled = ifVerification
        chkULS_ShearCapacity.Enabled = ifVerification
        If Not ifVerification Then
            'NOTE.setting output only false ie. the setting leading to the least output
            synolorApp.Construction.Graphics.ifULS_ShearDesignForces.Value = False
            synolorApp.Construction.Graphics.ifULS_Asw_Requirement.Value = False
            synolorApp.Construction.Graphics.ifULS_Asw_Capacity.Value = False
        End If
        chkULS_ShearSpecification.Checked = synolorApp.Construction.Graphics.ifULS_ShearDesignForces.Value
        chkULS_ShearRequirement.Checked = synolorApp.Construction.Graphics.ifULS_Asw_Requirement.Value
        chkULS_ShearCapacity.Checked = synolorApp.Construction.Graphics.ifULS_Asw_Capacity.Value
    End Sub

    ''' <summary>
    ''' The dependent setting here is the Reportstd flag IncludeSLSCrackControl, not a Graphics
    ''' flag. chkSLS_CrackControl has no handler of its own, so a user's change to it reaches the
    ''' model only through GetGUIValues.
    ''' </summary>
    Private Sub SLS_toggle()
        Dim ifVerification As Boolean
        ifVerification = synolorApp.Construction.Reportstd.IncludeSLSBending
        ' Crack control can only be chosen when SLS bending is included
        chkSLS_CrackControl.Enabled = ifVerification
        If Not ifVerification Then
            ' The setting leading to the least output
            synolorApp.Construction.Reportstd.IncludeSLSCrackControl = False
        End If
        chkSLS_CrackControl.Checked = synolorApp.Construction.Reportstd.IncludeSLSCrackControl
    End Sub

    ''' <summary>
    ''' Plane governs the minimum bending, maximum bending and shear amount boxes. Clearing it sets
    ''' all three of their graphics flags to False.
    ''' </summary>
    Private Sub Plane_toggle()

        Dim ifVerification As Boolean
        ifVerification = synolorApp.Construction.Graphics.ifPlane.Value

        chkBending_min.Enabled = ifVerification
        chkBending_max.Enabled = ifVerification
        chkShear.Enabled = ifVerification
        If Not ifVerification Then
            ' The setting leading to the least output
            synolorApp.Construction.Graphics.ifBendingAmount_min.Value = False
            synolorApp.Construction.Graphics.ifBendingAmount_max.Value = False
            synolorApp.Construction.Graphics.ifShearAmount.Value = False
        End If
        chkBending_min.Checked = synolorApp.Construction.Graphics.ifBendingAmount_min.Value
        chkBending_max.Checked = synolorApp.Construction.Graphics.ifBendingAmount_max.Value
        chkShear.Checked = synolorApp.Construction.Graphics.ifShearAmount.Value
    End Sub


    ''' <summary>
    ''' Fatigue has a single dependent flag, ifFatigueSst, so the clear fits on one line. The box is
    ''' then refreshed from the model as in the other toggles.
    ''' </summary>
    Private Sub Fatigue_toggle()
        Dim ifVerification As Boolean
        ifVerification = synolorApp.Construction.Reportstd.IncludeFatigue
        chkFatigue_graphics.Enabled = ifVerification
        If Not ifVerification Then synolorApp.Construction.Graphics.ifFatigueSst.Value = False
        chkFatigue_graphics.Checked = synolorApp.Construction.Graphics.ifFatigueSst.Value
    End Sub

End Class
