<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.lName = New System.Windows.Forms.Label()
        Me.lVersion = New System.Windows.Forms.Label()
        Me.lCopyright = New System.Windows.Forms.Label()
        Me.lLicType = New System.Windows.Forms.Label()
        Me.lLicense = New System.Windows.Forms.Label()
        Me.llHelp = New System.Windows.Forms.LinkLabel()
        Me.pbCompany = New System.Windows.Forms.PictureBox()
        Me.bOK = New System.Windows.Forms.Button()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbLogo
        '
        Me.pbLogo.Image = Global.My.Resources.Resources.logo128
        Me.pbLogo.Location = New System.Drawing.Point(9, 9)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(128, 128)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 0
        Me.pbLogo.TabStop = False
        '
        'lName
        '
        Me.lName.AutoSize = True
        Me.lName.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lName.Location = New System.Drawing.Point(150, 12)
        Me.lName.Name = "lName"
        Me.lName.Size = New System.Drawing.Size(280, 20)
        Me.lName.TabIndex = 1
        Me.lName.Text = "Name"
        '
        'lVersion
        '
        Me.lVersion.AutoSize = True
        Me.lVersion.Location = New System.Drawing.Point(151, 42)
        Me.lVersion.Name = "lVersion"
        Me.lVersion.Size = New System.Drawing.Size(80, 15)
        Me.lVersion.TabIndex = 2
        Me.lVersion.Text = "Version"
        '
        'lCopyright
        '
        Me.lCopyright.AutoSize = True
        Me.lCopyright.Location = New System.Drawing.Point(151, 64)
        Me.lCopyright.Name = "lCopyright"
        Me.lCopyright.Size = New System.Drawing.Size(120, 15)
        Me.lCopyright.TabIndex = 3
        Me.lCopyright.Text = "Copyright"
        '
        'lLicType
        '
        Me.lLicType.AccessibleDescription = "lic_type"
        Me.lLicType.AutoSize = True
        Me.lLicType.Location = New System.Drawing.Point(151, 86)
        Me.lLicType.Name = "lLicType"
        Me.lLicType.Size = New System.Drawing.Size(72, 15)
        Me.lLicType.TabIndex = 4
        Me.lLicType.Text = "License type"
        '
        'lLicense
        '
        Me.lLicense.AutoSize = True
        Me.lLicense.ForeColor = System.Drawing.Color.Blue
        Me.lLicense.Location = New System.Drawing.Point(232, 86)
        Me.lLicense.Name = "lLicense"
        Me.lLicense.Size = New System.Drawing.Size(30, 15)
        Me.lLicense.TabIndex = 5
        Me.lLicense.Text = "Free"
        '
        'llHelp
        '
        Me.llHelp.AccessibleDescription = "online_help"
        Me.llHelp.AutoSize = True
        Me.llHelp.Location = New System.Drawing.Point(151, 108)
        Me.llHelp.Name = "llHelp"
        Me.llHelp.Size = New System.Drawing.Size(71, 15)
        Me.llHelp.TabIndex = 6
        Me.llHelp.TabStop = True
        Me.llHelp.Text = "Online help"
        '
        'pbCompany
        '
        Me.pbCompany.Image = Global.My.Resources.Resources.tsslogo
        Me.pbCompany.Location = New System.Drawing.Point(9, 150)
        Me.pbCompany.Name = "pbCompany"
        Me.pbCompany.Size = New System.Drawing.Size(128, 27)
        Me.pbCompany.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbCompany.TabIndex = 7
        Me.pbCompany.TabStop = False
        '
        'bOK
        '
        Me.bOK.AccessibleDescription = "ok"
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(359, 150)
        Me.bOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(92, 27)
        Me.bOK.TabIndex = 0
        Me.bOK.Text = "OK"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'About
        '
        Me.AcceptButton = Me.bOK
        Me.AccessibleDescription = "about"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bOK
        Me.ClientSize = New System.Drawing.Size(460, 186)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.pbCompany)
        Me.Controls.Add(Me.llHelp)
        Me.Controls.Add(Me.lLicense)
        Me.Controls.Add(Me.lLicType)
        Me.Controls.Add(Me.lCopyright)
        Me.Controls.Add(Me.lVersion)
        Me.Controls.Add(Me.lName)
        Me.Controls.Add(Me.pbLogo)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About "
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lName As System.Windows.Forms.Label
    Friend WithEvents lVersion As System.Windows.Forms.Label
    Friend WithEvents lCopyright As System.Windows.Forms.Label
    Friend WithEvents lLicType As System.Windows.Forms.Label
    Friend WithEvents lLicense As System.Windows.Forms.Label
    Friend WithEvents llHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents pbCompany As System.Windows.Forms.PictureBox
    Friend WithEvents bOK As System.Windows.Forms.Button
End Class
