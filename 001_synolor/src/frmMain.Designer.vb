<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.edtProjekt = New System.Windows.Forms.TextBox()
        Me.edtFilePath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstFileList = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblToFile = New System.Windows.Forms.Label()
        Me.buttonBrowseSectionFile = New System.Windows.Forms.Button()
        Me.lblFiles2Merge = New System.Windows.Forms.Label()
        Me.btnTemplate = New System.Windows.Forms.Button()
        Me.buttonBrowsePath = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(357, 286)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "Merge files"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(12, 288)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Project"
        '
        'edtProjekt
        '
        Me.edtProjekt.Location = New System.Drawing.Point(67, 20)
        Me.edtProjekt.Name = "edtProjekt"
        Me.edtProjekt.Size = New System.Drawing.Size(178, 20)
        Me.edtProjekt.TabIndex = 3
        '
        'edtFilePath
        '
        Me.edtFilePath.Location = New System.Drawing.Point(67, 46)
        Me.edtFilePath.Name = "edtFilePath"
        Me.edtFilePath.Size = New System.Drawing.Size(178, 20)
        Me.edtFilePath.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "FilePath"
        '
        'lstFileList
        '
        Me.lstFileList.FormattingEnabled = True
        Me.lstFileList.Location = New System.Drawing.Point(67, 96)
        Me.lstFileList.Name = "lstFileList"
        Me.lstFileList.Size = New System.Drawing.Size(178, 173)
        Me.lstFileList.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(248, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "=>"
        '
        'lblToFile
        '
        Me.lblToFile.Location = New System.Drawing.Point(264, 157)
        Me.lblToFile.Name = "lblToFile"
        Me.lblToFile.Size = New System.Drawing.Size(168, 69)
        Me.lblToFile.TabIndex = 8
        Me.lblToFile.Text = "FilePath"
        '
        'buttonBrowseSectionFile
        '
        Me.buttonBrowseSectionFile.Location = New System.Drawing.Point(251, 44)
        Me.buttonBrowseSectionFile.Name = "buttonBrowseSectionFile"
        Me.buttonBrowseSectionFile.Size = New System.Drawing.Size(29, 23)
        Me.buttonBrowseSectionFile.TabIndex = 9
        Me.buttonBrowseSectionFile.Text = ">>"
        Me.buttonBrowseSectionFile.UseVisualStyleBackColor = True
        '
        'lblFiles2Merge
        '
        Me.lblFiles2Merge.AutoSize = True
        Me.lblFiles2Merge.Location = New System.Drawing.Point(64, 74)
        Me.lblFiles2Merge.Name = "lblFiles2Merge"
        Me.lblFiles2Merge.Size = New System.Drawing.Size(102, 13)
        Me.lblFiles2Merge.TabIndex = 10
        Me.lblFiles2Merge.Text = "Files to merge to xml"
        '
        'btnTemplate
        '
        Me.btnTemplate.Location = New System.Drawing.Point(276, 286)
        Me.btnTemplate.Name = "btnTemplate"
        Me.btnTemplate.Size = New System.Drawing.Size(75, 23)
        Me.btnTemplate.TabIndex = 11
        Me.btnTemplate.Text = "Template"
        Me.btnTemplate.UseVisualStyleBackColor = True
        '
        'buttonBrowsePath
        '
        Me.buttonBrowsePath.Location = New System.Drawing.Point(251, 18)
        Me.buttonBrowsePath.Name = "buttonBrowsePath"
        Me.buttonBrowsePath.Size = New System.Drawing.Size(29, 23)
        Me.buttonBrowsePath.TabIndex = 12
        Me.buttonBrowsePath.Text = ">>"
        Me.buttonBrowsePath.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 321)
        Me.Controls.Add(Me.buttonBrowsePath)
        Me.Controls.Add(Me.btnTemplate)
        Me.Controls.Add(Me.lblFiles2Merge)
        Me.Controls.Add(Me.buttonBrowseSectionFile)
        Me.Controls.Add(Me.lblToFile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstFileList)
        Me.Controls.Add(Me.edtFilePath)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.edtProjekt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "cdbImport"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents edtProjekt As TextBox
    Friend WithEvents edtFilePath As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lstFileList As ListBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblToFile As Label
    Friend WithEvents buttonBrowseSectionFile As Button
    Friend WithEvents lblFiles2Merge As Label
    Friend WithEvents btnTemplate As Button
    Friend WithEvents buttonBrowsePath As Button
End Class
