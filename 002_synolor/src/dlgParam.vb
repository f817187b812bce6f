''' <summary>
''' A parameter dialog that copies values from synolorApp.Construction (and one flag from
''' clsFatRoadFaktor) into its controls when shown, writes each edited value back as its control
''' validates, and reports how it was closed through Status. On Shown, the radio buttons and check
''' boxes are set, skriv fills the text boxes, and the layout is sized by ShowFatigue, so callers
''' set ShowFatigue before showing the form. Each text box's Validating handler passes the typed
''' text to the matching parameter's Validate method and puts the returned text back in the box;
''' that method also sets e.Cancel. The OK and back buttons both store the radio and lbrqd choices
''' through GetrbtnAl, hide the form and set Status for the caller to read.
''' </summary>
Public Class dlgParam
    Private ToolTipText As New System.Windows.Forms.ToolTip()
    ''' <summary>
    ''' Reset to eBreak each time the dialog is shown and changed only by the two buttons or the
    ''' Status setter, so hiding the form any other way leaves eBreak.
    ''' </summary>
    Private m_Status As enumDialogStatus
    Private m_ShowFatigue As Boolean

    Private Sub dlgParam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbMethod.Items.Clear()
        ' Items are inserted at positions 0 to Antal - 1 in Method order, so a combo SelectedIndex
        ' maps straight back to Method.Index in cmbMethod_Validating; with Antal = 0 the loop does
        ' not run and the list stays empty.
        For i As Int16 = 0 To synolorApp.Construction.Fatigue.Method.Antal - 1
            cmbMethod.Items.Insert(i, synolorApp.Construction.Fatigue.Method.Item(i))
        Next i
        ToolTipText.SetToolTip(rbtnAl_05d, "Classification")
        ToolTipText.SetToolTip(rbtnAl_07d, "Ec2 ekv. 9.2, vertical stirrups, 1,5d")
        ToolTipText.SetToolTip(rbtnAl_12d, "Ec2 ekv. 9.2, vertical stirrups, 2,5d")
        ToolTipText.SetToolTip(rbtnAl_calc, "Ec2 ekv. 9.2")



    End Sub

    Private Sub dlgParam_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        ' Each radio button is checked only when eAl equals its own enum value, so if eAl holds
        ' none of the four values, no button is checked.
        rbtnAl_calc.Checked = synolorApp.Construction.BetongMaterial.eAl = clsConcreteMaterial.enumAl.eCalc
        rbtnAl_07d.Checked = synolorApp.Construction.BetongMaterial.eAl = clsConcreteMaterial.enumAl.e07d
        rbtnAl_05d.Checked = synolorApp.Construction.BetongMaterial.eAl = clsConcreteMaterial.enumAl.e05d
        rbtnAl_12d.Checked = synolorApp.Construction.BetongMaterial.eAl = clsConcreteMaterial.enumAl.e12d
        chklbrqd.Checked = synolorApp.Construction.BetongMaterial.islbrqd.Value
        chkReduction_bent_stirrups.Checked = synolorApp.Construction.Fatigue.Reduction_bent_stirrups.Value
        ' Read and written through the class clsFatRoadFaktor rather than synolorApp.Construction,
        ' so this flag is not part of the current construction object.
        chkAll_support_intermediate.Checked = clsFatRoadFaktor.All_support_intermediate.Value
        ' Text boxes are filled before the layout switch, so the lambda frame state from
        ' SkrivframeFactorsNN is already set when Frame2 is shown or hidden.
        skriv()
        ' With the fatigue frame, Frame2 sits at 246 and the buttons move down to 377 in a
        ' 457-high form; without it, the buttons go to 253 in a 324-high form, closing the gap the
        ' hidden frame leaves.
        If ShowFatigue Then
            Frame2.Visible = True
            Frame2.Top = 246
            btnBacka.Top = 377
            OKButton.Top = 377
            Me.Height = 457
        Else
            Frame2.Visible = False
            btnBacka.Top = 253
            OKButton.Top = 253
            Me.Height = 324
        End If
        ' Set last so a Status left over from an earlier showing is cleared before the user acts.
        m_Status = enumDialogStatus.eBreak
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Called from both buttons, so the back button also keeps the user's radio and check box
        ' choices; only the choice of Status differs between the two handlers.
        GetrbtnAl()
        Me.Hide()
        m_Status = enumDialogStatus.eNext
    End Sub
    Private Sub btnBacka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBacka.Click
        GetrbtnAl()
        Me.Hide()
        m_Status = enumDialogStatus.ePrevious
    End Sub

    Public Property ShowFatigue() As Boolean
        Get
            Return Me.m_ShowFatigue
        End Get
        Set(ByVal value As Boolean)
            Me.m_ShowFatigue = value
        End Set
    End Property
    Public Property Status() As enumDialogStatus
        Get
            Return Me.m_Status
        End Get
        Set(ByVal value As enumDialogStatus)
            Me.m_Status = value
        End Set
    End Property

    Private Sub cmbMethod_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmbMethod.Validating
        ' A SelectedIndex of -1, with nothing selected, is passed on unchanged; the lambda frame
        ' is then redrawn right after the method is stored.
        synolorApp.Construction.Fatigue.Method.Index = cmbMethod.SelectedIndex
        e.Cancel = False
        SkrivframeFactorsNN()

    End Sub
    Private Sub edtSpanCykler_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtSpanCykler.Validating
        ' Validatebase pairs with txtbase used in skriv, so the box is read and written in the
        ' same unit; the returned text replaces what was typed.
        edtSpanCykler.Text = synolorApp.Construction.Fatigue.SpanCykler.Validatebase(edtSpanCykler.Text, e.Cancel)
    End Sub
    Private Sub edtLambda_c_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtLambda_c.Validating
        edtLambda_c.Text = synolorApp.Construction.Fatigue.Lambda_c.Validate(edtLambda_c.Text, e.Cancel)
    End Sub
    Private Sub edtLambda_s_span_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtLambda_s_span.Validating
        edtLambda_s_span.Text = synolorApp.Construction.Fatigue.Lambda_s_span.Validate(edtLambda_s_span.Text, e.Cancel)
    End Sub
    Private Sub edtLambda_s_support_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtLambda_s_support.Validating
        edtLambda_s_support.Text = synolorApp.Construction.Fatigue.Lambda_s_support.Validate(edtLambda_s_support.Text, e.Cancel)
    End Sub

    Private Sub chkAll_support_intermediate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles chkAll_support_intermediate.Validating
        ' As with every Validating handler here, the value is stored only when WinForms validates
        ' the control as focus leaves it, not on each click of the box.
        clsFatRoadFaktor.All_support_intermediate.Value = chkAll_support_intermediate.Checked
        e.Cancel = False
    End Sub
    Private Sub chkReduction_bent_stirrups_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles chkReduction_bent_stirrups.Validating
        synolorApp.Construction.Fatigue.Reduction_bent_stirrups.Value = chkReduction_bent_stirrups.Checked
        e.Cancel = False
    End Sub
    Private Sub edtFieffVA_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtFieffVA.Validating
        ' The two Fieff boxes feed different objects: this one SLSCrackControl, edtFieffVB
        ' SLSCrackWidth.
        edtFieffVA.Text = synolorApp.Construction.SLSCrackControl.Fieff.Validate(edtFieffVA.Text, e.Cancel)
    End Sub
    Private Sub edtkt_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtkt.Validating
        edtkt.Text = synolorApp.Construction.Parametrar.kt.Validate(edtkt.Text, e.Cancel)
    End Sub
    Private Sub edtwkmaxok_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtwkmaxok.Validating
        ' Validatemm pairs with the txtmm text written in skriv, so the box shows and accepts the
        ' value in the same millimetre form.
        edtwkmaxok.Text = synolorApp.Construction.Parametrar.wkmaxOk.Validatemm(edtwkmaxok.Text, e.Cancel)
    End Sub
    Private Sub edtwkmaxuk_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtwkmaxuk.Validating
        edtwkmaxuk.Text = synolorApp.Construction.Parametrar.wkmaxUk.Validatemm(edtwkmaxuk.Text, e.Cancel)
    End Sub
    Private Sub edtZetaOk_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtZetaOk.Validating
        edtZetaOk.Text = synolorApp.Construction.Parametrar.ZetaOk.Validate(edtZetaOk.Text, e.Cancel)
    End Sub
    Private Sub edtZetaUk_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtZetaUk.Validating
        edtZetaUk.Text = synolorApp.Construction.Parametrar.ZetaUk.Validate(edtZetaUk.Text, e.Cancel)
    End Sub
    Private Sub edtFieffVB_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtFieffVB.Validating
        edtFieffVB.Text = synolorApp.Construction.SLSCrackWidth.Fieff.Validate(edtFieffVB.Text, e.Cancel)
    End Sub
    Private Sub edtBetaBygel_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtBetaBygel.Validating
        edtBetaBygel.Text = synolorApp.Construction.Parametrar.BetaBygel.Validate(edtBetaBygel.Text, e.Cancel)
    End Sub
    Private Sub edtTeta_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtTeta.Validating
        edtTeta.Text = synolorApp.Construction.Parametrar.Teta.Validate(edtTeta.Text, e.Cancel)
    End Sub
    Private Sub edtSkarPerBygel_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtSkarPerBygel.Validating
        edtSkarPerBygel.Text = synolorApp.Construction.Parametrar.SkarPerBygel.Validate(edtSkarPerBygel.Text, e.Cancel)
    End Sub
    Private Sub edtBockningsRadie_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtBockningsRadie.Validating
        edtBockningsRadie.Text = synolorApp.Construction.Fatigue.BockningsRadie.Validatemm(edtBockningsRadie.Text, e.Cancel)
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first checked button; if none is checked,
    ''' eAl keeps its previous value, while islbrqd is written in every case.
    ''' </summary>
    Private Sub GetrbtnAl()
        If rbtnAl_calc.Checked Then
            synolorApp.Construction.BetongMaterial.eAl = clsConcreteMaterial.enumAl.eCalc
        ElseIf rbtnAl_05d.Checked Then
            synolorApp.Construction.BetongMaterial.eAl = clsConcreteMaterial.enumAl.e05d
        ElseIf rbtnAl_07d.Checked Then
            synolorApp.Construction.BetongMaterial.eAl = clsConcreteMaterial.enumAl.e07d
        ElseIf rbtnAl_12d.Checked Then
            synolorApp.Construction.BetongMaterial.eAl = clsConcreteMaterial.enumAl.e12d
        End If
        synolorApp.Construction.BetongMaterial.islbrqd.Value = chklbrqd.Checked
    End Sub

    ''' <summary>
    ''' Each box uses the same text form as its Validating handler (txtbase with Validatebase, txtmm
    ''' with Validatemm, txt with Validate), so a value shown and validated without change
    ''' round-trips the same.
    ''' </summary>
    Private Sub skriv()
        edtkt.Text = synolorApp.Construction.Parametrar.kt.txt
        cmbMethod.Text = synolorApp.Construction.Fatigue.Method.text
        edtSpanCykler.Text = synolorApp.Construction.Fatigue.SpanCykler.txtbase
        edtwkmaxok.Text = synolorApp.Construction.Parametrar.wkmaxOk.txtmm
        edtwkmaxuk.Text = synolorApp.Construction.Parametrar.wkmaxUk.txtmm
        edtZetaOk.Text = synolorApp.Construction.Parametrar.ZetaOk.txt
        edtZetaUk.Text = synolorApp.Construction.Parametrar.ZetaUk.txt
        edtBetaBygel.Text = synolorApp.Construction.Parametrar.BetaBygel.txt
        edtSkarPerBygel.Text = synolorApp.Construction.Parametrar.SkarPerBygel.txt
        edtBockningsRadie.Text = synolorApp.Construction.Fatigue.BockningsRadie.txtmm
        edtTeta.Text = synolorApp.Construction.Parametrar.Teta.txt
        edtFieffVA.Text = synolorApp.Construction.SLSCrackControl.Fieff.txt
        edtFieffVB.Text = synolorApp.Construction.SLSCrackWidth.Fieff.txt
        ' Called last, so the lambda boxes are filled only after the method combo text is set.
        SkrivframeFactorsNN()
    End Sub
    Private Sub SkrivframeFactorsNN()
        ' When Palmgren_Miner_rule is true the frame is hidden and its three boxes are not
        ' refreshed, so they keep whatever text they last held.
        If synolorApp.Construction.Fatigue.Palmgren_Miner_rule Then
            frameFactorsNN.Visible = False
        Else
            frameFactorsNN.Visible = True
            edtLambda_c.Text = synolorApp.Construction.Fatigue.Lambda_c.txt
            edtLambda_s_span.Text = synolorApp.Construction.Fatigue.Lambda_s_span.txt
            edtLambda_s_support.Text = synolorApp.Construction.Fatigue.Lambda_s_support.txt
        End If
    End Sub
End Class
