<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgParam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents chklbrqd As System.Windows.Forms.CheckBox
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents edtBockningsRadie As System.Windows.Forms.TextBox
    Friend WithEvents edtSkarPerBygel As System.Windows.Forms.TextBox
    Friend WithEvents edtBetaBygel As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents edtZetaOk As System.Windows.Forms.TextBox
    Friend WithEvents edtZetaUk As System.Windows.Forms.TextBox
    Friend WithEvents edtkt As System.Windows.Forms.TextBox
    Friend WithEvents edtwkmaxok As System.Windows.Forms.TextBox
    Friend WithEvents edtwkmaxuk As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnBacka As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents edtTeta As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents edtFieffVB As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents edtFieffVA As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents edtSpanCykler As System.Windows.Forms.TextBox
    Friend WithEvents cmbMethod As System.Windows.Forms.ComboBox
    Friend WithEvents frameFactorsNN As System.Windows.Forms.GroupBox
    Friend WithEvents Frame6 As System.Windows.Forms.GroupBox
    Friend WithEvents edtLambda_s_support As System.Windows.Forms.TextBox
    Friend WithEvents edtLambda_s_span As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents edtLambda_c As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Frame7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkReduction_bent_stirrups As System.Windows.Forms.CheckBox
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAll_support_intermediate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnAl_calc As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAl_12d As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAl_05d As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAl_07d As System.Windows.Forms.RadioButton
    Friend WithEvents OKButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgParam))
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbtnAl_07d = New System.Windows.Forms.RadioButton
        Me.rbtnAl_calc = New System.Windows.Forms.RadioButton
        Me.rbtnAl_12d = New System.Windows.Forms.RadioButton
        Me.rbtnAl_05d = New System.Windows.Forms.RadioButton
        Me.chklbrqd = New System.Windows.Forms.CheckBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.edtTeta = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.edtBockningsRadie = New System.Windows.Forms.TextBox
        Me.edtSkarPerBygel = New System.Windows.Forms.TextBox
        Me.edtBetaBygel = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.edtZetaOk = New System.Windows.Forms.TextBox
        Me.edtZetaUk = New System.Windows.Forms.TextBox
        Me.edtkt = New System.Windows.Forms.TextBox
        Me.edtwkmaxok = New System.Windows.Forms.TextBox
        Me.edtwkmaxuk = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.edtFieffVB = New System.Windows.Forms.TextBox
        Me.btnBacka = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.edtFieffVA = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.edtSpanCykler = New System.Windows.Forms.TextBox
        Me.cmbMethod = New System.Windows.Forms.ComboBox
        Me.frameFactorsNN = New System.Windows.Forms.GroupBox
        Me.chkAll_support_intermediate = New System.Windows.Forms.CheckBox
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.edtLambda_s_support = New System.Windows.Forms.TextBox
        Me.edtLambda_s_span = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.edtLambda_c = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Frame7 = New System.Windows.Forms.GroupBox
        Me.chkReduction_bent_stirrups = New System.Windows.Forms.CheckBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Frame4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.frameFactorsNN.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame4
        '
        resources.ApplyResources(Me.Frame4, "Frame4")
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.GroupBox2)
        Me.Frame4.Controls.Add(Me.chklbrqd)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Name = "Frame4"
        Me.Frame4.TabStop = False
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.rbtnAl_07d)
        Me.GroupBox2.Controls.Add(Me.rbtnAl_calc)
        Me.GroupBox2.Controls.Add(Me.rbtnAl_12d)
        Me.GroupBox2.Controls.Add(Me.rbtnAl_05d)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'rbtnAl_07d
        '
        resources.ApplyResources(Me.rbtnAl_07d, "rbtnAl_07d")
        Me.rbtnAl_07d.Name = "rbtnAl_07d"
        Me.rbtnAl_07d.TabStop = True
        Me.rbtnAl_07d.UseVisualStyleBackColor = True
        '
        'rbtnAl_calc
        '
        resources.ApplyResources(Me.rbtnAl_calc, "rbtnAl_calc")
        Me.rbtnAl_calc.Name = "rbtnAl_calc"
        Me.rbtnAl_calc.TabStop = True
        Me.rbtnAl_calc.UseVisualStyleBackColor = True
        '
        'rbtnAl_12d
        '
        resources.ApplyResources(Me.rbtnAl_12d, "rbtnAl_12d")
        Me.rbtnAl_12d.Name = "rbtnAl_12d"
        Me.rbtnAl_12d.TabStop = True
        Me.rbtnAl_12d.UseVisualStyleBackColor = True
        '
        'rbtnAl_05d
        '
        resources.ApplyResources(Me.rbtnAl_05d, "rbtnAl_05d")
        Me.rbtnAl_05d.Name = "rbtnAl_05d"
        Me.rbtnAl_05d.TabStop = True
        Me.rbtnAl_05d.UseVisualStyleBackColor = True
        '
        'chklbrqd
        '
        resources.ApplyResources(Me.chklbrqd, "chklbrqd")
        Me.chklbrqd.BackColor = System.Drawing.SystemColors.Control
        Me.chklbrqd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chklbrqd.Name = "chklbrqd"
        Me.chklbrqd.UseVisualStyleBackColor = True
        '
        'Frame3
        '
        resources.ApplyResources(Me.Frame3, "Frame3")
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Label24)
        Me.Frame3.Controls.Add(Me.Label23)
        Me.Frame3.Controls.Add(Me.edtTeta)
        Me.Frame3.Controls.Add(Me.Label20)
        Me.Frame3.Controls.Add(Me.edtBockningsRadie)
        Me.Frame3.Controls.Add(Me.edtSkarPerBygel)
        Me.Frame3.Controls.Add(Me.edtBetaBygel)
        Me.Frame3.Controls.Add(Me.Label18)
        Me.Frame3.Controls.Add(Me.Label16)
        Me.Frame3.Controls.Add(Me.Label13)
        Me.Frame3.Controls.Add(Me.Label12)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Name = "Frame3"
        Me.Frame3.TabStop = False
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Name = "Label23"
        '
        'edtTeta
        '
        resources.ApplyResources(Me.edtTeta, "edtTeta")
        Me.edtTeta.Name = "edtTeta"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'edtBockningsRadie
        '
        resources.ApplyResources(Me.edtBockningsRadie, "edtBockningsRadie")
        Me.edtBockningsRadie.BackColor = System.Drawing.SystemColors.Window
        Me.edtBockningsRadie.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtBockningsRadie.Name = "edtBockningsRadie"
        '
        'edtSkarPerBygel
        '
        resources.ApplyResources(Me.edtSkarPerBygel, "edtSkarPerBygel")
        Me.edtSkarPerBygel.BackColor = System.Drawing.SystemColors.Window
        Me.edtSkarPerBygel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtSkarPerBygel.Name = "edtSkarPerBygel"
        '
        'edtBetaBygel
        '
        resources.ApplyResources(Me.edtBetaBygel, "edtBetaBygel")
        Me.edtBetaBygel.BackColor = System.Drawing.SystemColors.Window
        Me.edtBetaBygel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtBetaBygel.Name = "edtBetaBygel"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Name = "Label18"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'Frame1
        '
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Label14)
        Me.Frame1.Controls.Add(Me.Label8)
        Me.Frame1.Controls.Add(Me.edtZetaOk)
        Me.Frame1.Controls.Add(Me.edtZetaUk)
        Me.Frame1.Controls.Add(Me.edtkt)
        Me.Frame1.Controls.Add(Me.edtwkmaxok)
        Me.Frame1.Controls.Add(Me.edtwkmaxuk)
        Me.Frame1.Controls.Add(Me.Label9)
        Me.Frame1.Controls.Add(Me.Label15)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Name = "Frame1"
        Me.Frame1.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'edtZetaOk
        '
        resources.ApplyResources(Me.edtZetaOk, "edtZetaOk")
        Me.edtZetaOk.BackColor = System.Drawing.SystemColors.Window
        Me.edtZetaOk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtZetaOk.Name = "edtZetaOk"
        '
        'edtZetaUk
        '
        resources.ApplyResources(Me.edtZetaUk, "edtZetaUk")
        Me.edtZetaUk.BackColor = System.Drawing.SystemColors.Window
        Me.edtZetaUk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtZetaUk.Name = "edtZetaUk"
        '
        'edtkt
        '
        resources.ApplyResources(Me.edtkt, "edtkt")
        Me.edtkt.BackColor = System.Drawing.SystemColors.Window
        Me.edtkt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtkt.Name = "edtkt"
        '
        'edtwkmaxok
        '
        resources.ApplyResources(Me.edtwkmaxok, "edtwkmaxok")
        Me.edtwkmaxok.BackColor = System.Drawing.SystemColors.Window
        Me.edtwkmaxok.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtwkmaxok.Name = "edtwkmaxok"
        '
        'edtwkmaxuk
        '
        resources.ApplyResources(Me.edtwkmaxuk, "edtwkmaxuk")
        Me.edtwkmaxuk.BackColor = System.Drawing.SystemColors.Window
        Me.edtwkmaxuk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtwkmaxuk.Name = "edtwkmaxuk"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Name = "Label15"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'edtFieffVB
        '
        resources.ApplyResources(Me.edtFieffVB, "edtFieffVB")
        Me.edtFieffVB.Name = "edtFieffVB"
        '
        'btnBacka
        '
        resources.ApplyResources(Me.btnBacka, "btnBacka")
        Me.btnBacka.BackColor = System.Drawing.SystemColors.Control
        Me.btnBacka.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBacka.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.edtFieffVA)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'edtFieffVA
        '
        resources.ApplyResources(Me.edtFieffVA, "edtFieffVA")
        Me.edtFieffVA.Name = "edtFieffVA"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'edtSpanCykler
        '
        resources.ApplyResources(Me.edtSpanCykler, "edtSpanCykler")
        Me.edtSpanCykler.BackColor = System.Drawing.SystemColors.Window
        Me.edtSpanCykler.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtSpanCykler.Name = "edtSpanCykler"
        '
        'cmbMethod
        '
        resources.ApplyResources(Me.cmbMethod, "cmbMethod")
        Me.cmbMethod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMethod.Name = "cmbMethod"
        '
        'frameFactorsNN
        '
        resources.ApplyResources(Me.frameFactorsNN, "frameFactorsNN")
        Me.frameFactorsNN.BackColor = System.Drawing.SystemColors.Control
        Me.frameFactorsNN.Controls.Add(Me.chkAll_support_intermediate)
        Me.frameFactorsNN.Controls.Add(Me.Frame6)
        Me.frameFactorsNN.Controls.Add(Me.edtLambda_c)
        Me.frameFactorsNN.Controls.Add(Me.Label6)
        Me.frameFactorsNN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameFactorsNN.Name = "frameFactorsNN"
        Me.frameFactorsNN.TabStop = False
        '
        'chkAll_support_intermediate
        '
        resources.ApplyResources(Me.chkAll_support_intermediate, "chkAll_support_intermediate")
        Me.chkAll_support_intermediate.Name = "chkAll_support_intermediate"
        Me.chkAll_support_intermediate.UseVisualStyleBackColor = True
        '
        'Frame6
        '
        resources.ApplyResources(Me.Frame6, "Frame6")
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.edtLambda_s_support)
        Me.Frame6.Controls.Add(Me.edtLambda_s_span)
        Me.Frame6.Controls.Add(Me.Label19)
        Me.Frame6.Controls.Add(Me.Label17)
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Name = "Frame6"
        Me.Frame6.TabStop = False
        '
        'edtLambda_s_support
        '
        resources.ApplyResources(Me.edtLambda_s_support, "edtLambda_s_support")
        Me.edtLambda_s_support.BackColor = System.Drawing.SystemColors.Window
        Me.edtLambda_s_support.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtLambda_s_support.Name = "edtLambda_s_support"
        '
        'edtLambda_s_span
        '
        resources.ApplyResources(Me.edtLambda_s_span, "edtLambda_s_span")
        Me.edtLambda_s_span.BackColor = System.Drawing.SystemColors.Window
        Me.edtLambda_s_span.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtLambda_s_span.Name = "edtLambda_s_span"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Name = "Label19"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        '
        'edtLambda_c
        '
        resources.ApplyResources(Me.edtLambda_c, "edtLambda_c")
        Me.edtLambda_c.BackColor = System.Drawing.SystemColors.Window
        Me.edtLambda_c.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtLambda_c.Name = "edtLambda_c"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'Frame7
        '
        resources.ApplyResources(Me.Frame7, "Frame7")
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.chkReduction_bent_stirrups)
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Name = "Frame7"
        Me.Frame7.TabStop = False
        '
        'chkReduction_bent_stirrups
        '
        resources.ApplyResources(Me.chkReduction_bent_stirrups, "chkReduction_bent_stirrups")
        Me.chkReduction_bent_stirrups.BackColor = System.Drawing.SystemColors.Control
        Me.chkReduction_bent_stirrups.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReduction_bent_stirrups.Name = "chkReduction_bent_stirrups"
        Me.chkReduction_bent_stirrups.UseVisualStyleBackColor = True
        '
        'Frame2
        '
        resources.ApplyResources(Me.Frame2, "Frame2")
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Frame7)
        Me.Frame2.Controls.Add(Me.frameFactorsNN)
        Me.Frame2.Controls.Add(Me.cmbMethod)
        Me.Frame2.Controls.Add(Me.edtSpanCykler)
        Me.Frame2.Controls.Add(Me.Label11)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Name = "Frame2"
        Me.Frame2.TabStop = False
        '
        'dlgParam
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.OKButton
        Me.Controls.Add(Me.edtFieffVB)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgParam"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Frame4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.frameFactorsNN.ResumeLayout(False)
        Me.frameFactorsNN.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        Me.Frame7.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
