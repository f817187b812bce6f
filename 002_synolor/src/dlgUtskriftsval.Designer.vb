<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgUtskriftsVal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents Frame5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkULS_MEd As System.Windows.Forms.CheckBox
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents edtAntalSnitt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frame_ULS_Bending As System.Windows.Forms.GroupBox
    Friend WithEvents chkULS_BendingSpecification As System.Windows.Forms.CheckBox
    Friend WithEvents chkULS_Bending_Requirement As System.Windows.Forms.CheckBox
    Friend WithEvents frame_Plane As System.Windows.Forms.GroupBox
    Friend WithEvents chkShear As System.Windows.Forms.CheckBox
    Friend WithEvents chkBending_max As System.Windows.Forms.CheckBox
    Friend WithEvents chkBending_min As System.Windows.Forms.CheckBox
    Friend WithEvents chkULS_NEd As System.Windows.Forms.CheckBox
    Friend WithEvents chkSLS_NEd As System.Windows.Forms.CheckBox
    Friend WithEvents chkSLS_MEd As System.Windows.Forms.CheckBox
    Friend WithEvents chkULS_IncludeBending As System.Windows.Forms.CheckBox
    Friend WithEvents chkSLS_Bending As System.Windows.Forms.CheckBox
    Friend WithEvents frame_SLS_Bending As System.Windows.Forms.GroupBox
    Friend WithEvents chkSLS_CrackControl As System.Windows.Forms.CheckBox
    Friend WithEvents chkFatigue As System.Windows.Forms.CheckBox
    Friend WithEvents frame_Fatigue As System.Windows.Forms.GroupBox
    Friend WithEvents chkFatigue_graphics As System.Windows.Forms.CheckBox
    Friend WithEvents chkULS_IncludeShear As System.Windows.Forms.CheckBox
    Friend WithEvents frame_ULS_Shear As System.Windows.Forms.GroupBox
    Friend WithEvents chkULS_ShearSpecification As System.Windows.Forms.CheckBox
    Friend WithEvents chkULS_ShearRequirement As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlane As System.Windows.Forms.CheckBox
    Friend WithEvents chkULS_ShearCapacity As System.Windows.Forms.CheckBox
    Friend WithEvents OKButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgUtskriftsVal))
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.chkULS_NEd = New System.Windows.Forms.CheckBox()
        Me.chkSLS_NEd = New System.Windows.Forms.CheckBox()
        Me.chkSLS_MEd = New System.Windows.Forms.CheckBox()
        Me.chkULS_MEd = New System.Windows.Forms.CheckBox()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.edtAntalSnitt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frame_ULS_Bending = New System.Windows.Forms.GroupBox()
        Me.chkULS_IncludeBending = New System.Windows.Forms.CheckBox()
        Me.chkULS_BendingSpecification = New System.Windows.Forms.CheckBox()
        Me.chkULS_Bending_Requirement = New System.Windows.Forms.CheckBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.frame_Plane = New System.Windows.Forms.GroupBox()
        Me.chkPlane = New System.Windows.Forms.CheckBox()
        Me.chkShear = New System.Windows.Forms.CheckBox()
        Me.chkBending_max = New System.Windows.Forms.CheckBox()
        Me.chkBending_min = New System.Windows.Forms.CheckBox()
        Me.chkSLS_Bending = New System.Windows.Forms.CheckBox()
        Me.frame_SLS_Bending = New System.Windows.Forms.GroupBox()
        Me.chkSLS_CrackControl = New System.Windows.Forms.CheckBox()
        Me.chkFatigue = New System.Windows.Forms.CheckBox()
        Me.frame_Fatigue = New System.Windows.Forms.GroupBox()
        Me.chkFatigue_graphics = New System.Windows.Forms.CheckBox()
        Me.chkULS_IncludeShear = New System.Windows.Forms.CheckBox()
        Me.frame_ULS_Shear = New System.Windows.Forms.GroupBox()
        Me.chkULS_ShearCapacity = New System.Windows.Forms.CheckBox()
        Me.chkULS_ShearSpecification = New System.Windows.Forms.CheckBox()
        Me.chkULS_ShearRequirement = New System.Windows.Forms.CheckBox()
        Me.Frame5.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.frame_ULS_Bending.SuspendLayout()
        Me.frame_Plane.SuspendLayout()
        Me.frame_SLS_Bending.SuspendLayout()
        Me.frame_Fatigue.SuspendLayout()
        Me.frame_ULS_Shear.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame5
        '
        resources.ApplyResources(Me.Frame5, "Frame5")
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.chkULS_NEd)
        Me.Frame5.Controls.Add(Me.chkSLS_NEd)
        Me.Frame5.Controls.Add(Me.chkSLS_MEd)
        Me.Frame5.Controls.Add(Me.chkULS_MEd)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Name = "Frame5"
        Me.Frame5.TabStop = False
        '
        'chkULS_NEd
        '
        resources.ApplyResources(Me.chkULS_NEd, "chkULS_NEd")
        Me.chkULS_NEd.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_NEd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_NEd.Name = "chkULS_NEd"
        Me.chkULS_NEd.UseVisualStyleBackColor = True
        '
        'chkSLS_NEd
        '
        resources.ApplyResources(Me.chkSLS_NEd, "chkSLS_NEd")
        Me.chkSLS_NEd.BackColor = System.Drawing.SystemColors.Control
        Me.chkSLS_NEd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSLS_NEd.Name = "chkSLS_NEd"
        Me.chkSLS_NEd.UseVisualStyleBackColor = True
        '
        'chkSLS_MEd
        '
        resources.ApplyResources(Me.chkSLS_MEd, "chkSLS_MEd")
        Me.chkSLS_MEd.BackColor = System.Drawing.SystemColors.Control
        Me.chkSLS_MEd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSLS_MEd.Name = "chkSLS_MEd"
        Me.chkSLS_MEd.UseVisualStyleBackColor = True
        '
        'chkULS_MEd
        '
        resources.ApplyResources(Me.chkULS_MEd, "chkULS_MEd")
        Me.chkULS_MEd.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_MEd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_MEd.Name = "chkULS_MEd"
        Me.chkULS_MEd.UseVisualStyleBackColor = True
        '
        'Frame4
        '
        resources.ApplyResources(Me.Frame4, "Frame4")
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.edtAntalSnitt)
        Me.Frame4.Controls.Add(Me.Label1)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Name = "Frame4"
        Me.Frame4.TabStop = False
        '
        'edtAntalSnitt
        '
        resources.ApplyResources(Me.edtAntalSnitt, "edtAntalSnitt")
        Me.edtAntalSnitt.BackColor = System.Drawing.SystemColors.Window
        Me.edtAntalSnitt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.edtAntalSnitt.Name = "edtAntalSnitt"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'frame_ULS_Bending
        '
        resources.ApplyResources(Me.frame_ULS_Bending, "frame_ULS_Bending")
        Me.frame_ULS_Bending.BackColor = System.Drawing.SystemColors.Control
        Me.frame_ULS_Bending.Controls.Add(Me.chkULS_IncludeBending)
        Me.frame_ULS_Bending.Controls.Add(Me.chkULS_BendingSpecification)
        Me.frame_ULS_Bending.Controls.Add(Me.chkULS_Bending_Requirement)
        Me.frame_ULS_Bending.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_ULS_Bending.Name = "frame_ULS_Bending"
        Me.frame_ULS_Bending.TabStop = False
        '
        'chkULS_IncludeBending
        '
        resources.ApplyResources(Me.chkULS_IncludeBending, "chkULS_IncludeBending")
        Me.chkULS_IncludeBending.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_IncludeBending.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_IncludeBending.Name = "chkULS_IncludeBending"
        Me.chkULS_IncludeBending.UseVisualStyleBackColor = True
        '
        'chkULS_BendingSpecification
        '
        resources.ApplyResources(Me.chkULS_BendingSpecification, "chkULS_BendingSpecification")
        Me.chkULS_BendingSpecification.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_BendingSpecification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_BendingSpecification.Name = "chkULS_BendingSpecification"
        Me.chkULS_BendingSpecification.UseVisualStyleBackColor = True
        '
        'chkULS_Bending_Requirement
        '
        resources.ApplyResources(Me.chkULS_Bending_Requirement, "chkULS_Bending_Requirement")
        Me.chkULS_Bending_Requirement.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_Bending_Requirement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_Bending_Requirement.Name = "chkULS_Bending_Requirement"
        Me.chkULS_Bending_Requirement.UseVisualStyleBackColor = True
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
        'frame_Plane
        '
        resources.ApplyResources(Me.frame_Plane, "frame_Plane")
        Me.frame_Plane.BackColor = System.Drawing.SystemColors.Control
        Me.frame_Plane.Controls.Add(Me.chkPlane)
        Me.frame_Plane.Controls.Add(Me.chkShear)
        Me.frame_Plane.Controls.Add(Me.chkBending_max)
        Me.frame_Plane.Controls.Add(Me.chkBending_min)
        Me.frame_Plane.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_Plane.Name = "frame_Plane"
        Me.frame_Plane.TabStop = False
        '
        'chkPlane
        '
        resources.ApplyResources(Me.chkPlane, "chkPlane")
        Me.chkPlane.BackColor = System.Drawing.SystemColors.Control
        Me.chkPlane.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlane.Name = "chkPlane"
        Me.chkPlane.UseVisualStyleBackColor = True
        '
        'chkShear
        '
        resources.ApplyResources(Me.chkShear, "chkShear")
        Me.chkShear.BackColor = System.Drawing.SystemColors.Control
        Me.chkShear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShear.Name = "chkShear"
        Me.chkShear.UseVisualStyleBackColor = True
        '
        'chkBending_max
        '
        resources.ApplyResources(Me.chkBending_max, "chkBending_max")
        Me.chkBending_max.BackColor = System.Drawing.SystemColors.Control
        Me.chkBending_max.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBending_max.Name = "chkBending_max"
        Me.chkBending_max.UseVisualStyleBackColor = True
        '
        'chkBending_min
        '
        resources.ApplyResources(Me.chkBending_min, "chkBending_min")
        Me.chkBending_min.BackColor = System.Drawing.SystemColors.Control
        Me.chkBending_min.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBending_min.Name = "chkBending_min"
        Me.chkBending_min.UseVisualStyleBackColor = True
        '
        'chkSLS_Bending
        '
        resources.ApplyResources(Me.chkSLS_Bending, "chkSLS_Bending")
        Me.chkSLS_Bending.BackColor = System.Drawing.SystemColors.Control
        Me.chkSLS_Bending.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSLS_Bending.Name = "chkSLS_Bending"
        Me.chkSLS_Bending.UseVisualStyleBackColor = True
        '
        'frame_SLS_Bending
        '
        resources.ApplyResources(Me.frame_SLS_Bending, "frame_SLS_Bending")
        Me.frame_SLS_Bending.BackColor = System.Drawing.SystemColors.Control
        Me.frame_SLS_Bending.Controls.Add(Me.chkSLS_Bending)
        Me.frame_SLS_Bending.Controls.Add(Me.chkSLS_CrackControl)
        Me.frame_SLS_Bending.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_SLS_Bending.Name = "frame_SLS_Bending"
        Me.frame_SLS_Bending.TabStop = False
        '
        'chkSLS_CrackControl
        '
        resources.ApplyResources(Me.chkSLS_CrackControl, "chkSLS_CrackControl")
        Me.chkSLS_CrackControl.BackColor = System.Drawing.SystemColors.Control
        Me.chkSLS_CrackControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSLS_CrackControl.Name = "chkSLS_CrackControl"
        Me.chkSLS_CrackControl.UseVisualStyleBackColor = True
        '
        'chkFatigue
        '
        resources.ApplyResources(Me.chkFatigue, "chkFatigue")
        Me.chkFatigue.BackColor = System.Drawing.SystemColors.Control
        Me.chkFatigue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFatigue.Name = "chkFatigue"
        Me.chkFatigue.UseVisualStyleBackColor = True
        '
        'frame_Fatigue
        '
        resources.ApplyResources(Me.frame_Fatigue, "frame_Fatigue")
        Me.frame_Fatigue.BackColor = System.Drawing.SystemColors.Control
        Me.frame_Fatigue.Controls.Add(Me.chkFatigue_graphics)
        Me.frame_Fatigue.Controls.Add(Me.chkFatigue)
        Me.frame_Fatigue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_Fatigue.Name = "frame_Fatigue"
        Me.frame_Fatigue.TabStop = False
        '
        'chkFatigue_graphics
        '
        resources.ApplyResources(Me.chkFatigue_graphics, "chkFatigue_graphics")
        Me.chkFatigue_graphics.BackColor = System.Drawing.SystemColors.Control
        Me.chkFatigue_graphics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFatigue_graphics.Name = "chkFatigue_graphics"
        Me.chkFatigue_graphics.UseVisualStyleBackColor = True
        '
        'chkULS_IncludeShear
        '
        resources.ApplyResources(Me.chkULS_IncludeShear, "chkULS_IncludeShear")
        Me.chkULS_IncludeShear.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_IncludeShear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_IncludeShear.Name = "chkULS_IncludeShear"
        Me.chkULS_IncludeShear.UseVisualStyleBackColor = True
        '
        'frame_ULS_Shear
        '
        resources.ApplyResources(Me.frame_ULS_Shear, "frame_ULS_Shear")
        Me.frame_ULS_Shear.BackColor = System.Drawing.SystemColors.Control
        Me.frame_ULS_Shear.Controls.Add(Me.chkULS_ShearCapacity)
        Me.frame_ULS_Shear.Controls.Add(Me.chkULS_ShearSpecification)
        Me.frame_ULS_Shear.Controls.Add(Me.chkULS_ShearRequirement)
        Me.frame_ULS_Shear.Controls.Add(Me.chkULS_IncludeShear)
        Me.frame_ULS_Shear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_ULS_Shear.Name = "frame_ULS_Shear"
        Me.frame_ULS_Shear.TabStop = False
        '
        'chkULS_ShearCapacity
        '
        resources.ApplyResources(Me.chkULS_ShearCapacity, "chkULS_ShearCapacity")
        Me.chkULS_ShearCapacity.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_ShearCapacity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_ShearCapacity.Name = "chkULS_ShearCapacity"
        Me.chkULS_ShearCapacity.UseVisualStyleBackColor = True
        '
        'chkULS_ShearSpecification
        '
        resources.ApplyResources(Me.chkULS_ShearSpecification, "chkULS_ShearSpecification")
        Me.chkULS_ShearSpecification.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_ShearSpecification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_ShearSpecification.Name = "chkULS_ShearSpecification"
        Me.chkULS_ShearSpecification.UseVisualStyleBackColor = True
        '
        'chkULS_ShearRequirement
        '
        resources.ApplyResources(Me.chkULS_ShearRequirement, "chkULS_ShearRequirement")
        Me.chkULS_ShearRequirement.BackColor = System.Drawing.SystemColors.Control
        Me.chkULS_ShearRequirement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULS_ShearRequirement.Name = "chkULS_ShearRequirement"
        Me.chkULS_ShearRequirement.UseVisualStyleBackColor = True
        '
        'dlgUtskriftsVal
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.OKButton
        Me.Controls.Add(Me.frame_Fatigue)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.frame_ULS_Bending)
        Me.Controls.Add(Me.frame_Plane)
        Me.Controls.Add(Me.frame_SLS_Bending)
        Me.Controls.Add(Me.frame_ULS_Shear)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgUtskriftsVal"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Frame5.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.frame_ULS_Bending.ResumeLayout(False)
        Me.frame_Plane.ResumeLayout(False)
        Me.frame_SLS_Bending.ResumeLayout(False)
        Me.frame_Fatigue.ResumeLayout(False)
        Me.frame_ULS_Shear.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
