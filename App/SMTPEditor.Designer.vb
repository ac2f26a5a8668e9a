<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMTPEditor
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.bSC = New System.Windows.Forms.Button()
        Me.bSA = New System.Windows.Forms.Button()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.tbSEmail = New System.Windows.Forms.TextBox()
        Me.l10 = New System.Windows.Forms.Label()
        Me.tbSDisp = New System.Windows.Forms.TextBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.gb4 = New System.Windows.Forms.GroupBox()
        Me.tbRRREmail = New System.Windows.Forms.TextBox()
        Me.l12 = New System.Windows.Forms.Label()
        Me.tbRRRDisp = New System.Windows.Forms.TextBox()
        Me.l6 = New System.Windows.Forms.Label()
        Me.gb3 = New System.Windows.Forms.GroupBox()
        Me.tbRREmail = New System.Windows.Forms.TextBox()
        Me.l11 = New System.Windows.Forms.Label()
        Me.tbRRDisp = New System.Windows.Forms.TextBox()
        Me.l5 = New System.Windows.Forms.Label()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.l9 = New System.Windows.Forms.Label()
        Me.l3 = New System.Windows.Forms.Label()
        Me.tbEmail = New System.Windows.Forms.TextBox()
        Me.tbPasswd = New System.Windows.Forms.TextBox()
        Me.tbDisp = New System.Windows.Forms.TextBox()
        Me.l8 = New System.Windows.Forms.Label()
        Me.tbUser = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.cbAuth = New System.Windows.Forms.CheckBox()
        Me.rbTLS = New System.Windows.Forms.RadioButton()
        Me.rbSSL = New System.Windows.Forms.RadioButton()
        Me.rbNone = New System.Windows.Forms.RadioButton()
        Me.lSec = New System.Windows.Forms.Label()
        Me.tbPort = New System.Windows.Forms.TextBox()
        Me.l7 = New System.Windows.Forms.Label()
        Me.l1 = New System.Windows.Forms.Label()
        Me.tbServer = New System.Windows.Forms.TextBox()
        Me.gb2.SuspendLayout()
        Me.gb4.SuspendLayout()
        Me.gb3.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bCancel
        '
        Me.bCancel.AccessibleDescription = "cancel"
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(456, 349)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(140, 40)
        Me.bCancel.TabIndex = 34
        Me.bCancel.Text = "Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'bSC
        '
        Me.bSC.AccessibleDescription = "save_close"
        Me.bSC.Location = New System.Drawing.Point(327, 349)
        Me.bSC.Name = "bSC"
        Me.bSC.Size = New System.Drawing.Size(140, 40)
        Me.bSC.TabIndex = 33
        Me.bSC.Text = "Save && &close"
        Me.bSC.UseVisualStyleBackColor = True
        '
        'bSA
        '
        Me.bSA.AccessibleDescription = "save_add"
        Me.bSA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bSA.Location = New System.Drawing.Point(198, 349)
        Me.bSA.Name = "bSA"
        Me.bSA.Size = New System.Drawing.Size(140, 40)
        Me.bSA.TabIndex = 32
        Me.bSA.Text = "Sa&ve && add"
        Me.bSA.UseVisualStyleBackColor = True
        '
        'gb2
        '
        Me.gb2.AccessibleDescription = "sender"
        Me.gb2.Controls.Add(Me.tbSEmail)
        Me.gb2.Controls.Add(Me.l10)
        Me.gb2.Controls.Add(Me.tbSDisp)
        Me.gb2.Controls.Add(Me.l4)
        Me.gb2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.gb2.Location = New System.Drawing.Point(9, 163)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(566, 53)
        Me.gb2.TabIndex = 17
        Me.gb2.TabStop = False
        Me.gb2.Text = "Sender"
        '
        'tbSEmail
        '
        Me.tbSEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbSEmail.Location = New System.Drawing.Point(382, 20)
        Me.tbSEmail.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbSEmail.Name = "tbSEmail"
        Me.tbSEmail.Size = New System.Drawing.Size(175, 23)
        Me.tbSEmail.TabIndex = 21
        '
        'l10
        '
        Me.l10.AccessibleDescription = "ea_s"
        Me.l10.AutoSize = True
        Me.l10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l10.Location = New System.Drawing.Point(286, 24)
        Me.l10.Name = "l10"
        Me.l10.Size = New System.Drawing.Size(79, 15)
        Me.l10.TabIndex = 20
        Me.l10.Text = "e&Mail address"
        Me.l10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbSDisp
        '
        Me.tbSDisp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbSDisp.Location = New System.Drawing.Point(102, 20)
        Me.tbSDisp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbSDisp.Name = "tbSDisp"
        Me.tbSDisp.Size = New System.Drawing.Size(175, 23)
        Me.tbSDisp.TabIndex = 19
        '
        'l4
        '
        Me.l4.AccessibleDescription = "dis_s"
        Me.l4.AutoSize = True
        Me.l4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l4.Location = New System.Drawing.Point(9, 24)
        Me.l4.Name = "l4"
        Me.l4.Size = New System.Drawing.Size(78, 15)
        Me.l4.TabIndex = 18
        Me.l4.Text = "D&isplay name"
        Me.l4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gb4
        '
        Me.gb4.AccessibleDescription = "rrr"
        Me.gb4.Controls.Add(Me.tbRRREmail)
        Me.gb4.Controls.Add(Me.l12)
        Me.gb4.Controls.Add(Me.tbRRRDisp)
        Me.gb4.Controls.Add(Me.l6)
        Me.gb4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.gb4.Location = New System.Drawing.Point(9, 287)
        Me.gb4.Name = "gb4"
        Me.gb4.Size = New System.Drawing.Size(566, 53)
        Me.gb4.TabIndex = 27
        Me.gb4.TabStop = False
        Me.gb4.Text = "Read receipt receiver"
        '
        'tbRRREmail
        '
        Me.tbRRREmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbRRREmail.Location = New System.Drawing.Point(382, 20)
        Me.tbRRREmail.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbRRREmail.Name = "tbRRREmail"
        Me.tbRRREmail.Size = New System.Drawing.Size(175, 23)
        Me.tbRRREmail.TabIndex = 31
        '
        'l12
        '
        Me.l12.AccessibleDescription = "ea_rrr"
        Me.l12.AutoSize = True
        Me.l12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l12.Location = New System.Drawing.Point(286, 24)
        Me.l12.Name = "l12"
        Me.l12.Size = New System.Drawing.Size(79, 15)
        Me.l12.TabIndex = 30
        Me.l12.Text = "eMail a&ddress"
        Me.l12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbRRRDisp
        '
        Me.tbRRRDisp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbRRRDisp.Location = New System.Drawing.Point(102, 20)
        Me.tbRRRDisp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbRRRDisp.Name = "tbRRRDisp"
        Me.tbRRRDisp.Size = New System.Drawing.Size(175, 23)
        Me.tbRRRDisp.TabIndex = 29
        '
        'l6
        '
        Me.l6.AccessibleDescription = "dis_rrr"
        Me.l6.AutoSize = True
        Me.l6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l6.Location = New System.Drawing.Point(9, 24)
        Me.l6.Name = "l6"
        Me.l6.Size = New System.Drawing.Size(78, 15)
        Me.l6.TabIndex = 28
        Me.l6.Text = "Displa&y name"
        Me.l6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gb3
        '
        Me.gb3.AccessibleDescription = "rr"
        Me.gb3.Controls.Add(Me.tbRREmail)
        Me.gb3.Controls.Add(Me.l11)
        Me.gb3.Controls.Add(Me.tbRRDisp)
        Me.gb3.Controls.Add(Me.l5)
        Me.gb3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.gb3.Location = New System.Drawing.Point(9, 225)
        Me.gb3.Name = "gb3"
        Me.gb3.Size = New System.Drawing.Size(566, 53)
        Me.gb3.TabIndex = 22
        Me.gb3.TabStop = False
        Me.gb3.Text = "Reply receiver"
        '
        'tbRREmail
        '
        Me.tbRREmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbRREmail.Location = New System.Drawing.Point(382, 20)
        Me.tbRREmail.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbRREmail.Name = "tbRREmail"
        Me.tbRREmail.Size = New System.Drawing.Size(175, 23)
        Me.tbRREmail.TabIndex = 26
        '
        'l11
        '
        Me.l11.AccessibleDescription = "ea_rr"
        Me.l11.AutoSize = True
        Me.l11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l11.Location = New System.Drawing.Point(286, 24)
        Me.l11.Name = "l11"
        Me.l11.Size = New System.Drawing.Size(79, 15)
        Me.l11.TabIndex = 25
        Me.l11.Text = "eMail add&ress"
        Me.l11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbRRDisp
        '
        Me.tbRRDisp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbRRDisp.Location = New System.Drawing.Point(102, 20)
        Me.tbRRDisp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbRRDisp.Name = "tbRRDisp"
        Me.tbRRDisp.Size = New System.Drawing.Size(175, 23)
        Me.tbRRDisp.TabIndex = 24
        '
        'l5
        '
        Me.l5.AccessibleDescription = "dis_rr"
        Me.l5.AutoSize = True
        Me.l5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l5.Location = New System.Drawing.Point(9, 24)
        Me.l5.Name = "l5"
        Me.l5.Size = New System.Drawing.Size(78, 15)
        Me.l5.TabIndex = 23
        Me.l5.Text = "Displ&ay name"
        Me.l5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gb1
        '
        Me.gb1.AccessibleDescription = "ser_aut"
        Me.gb1.Controls.Add(Me.l9)
        Me.gb1.Controls.Add(Me.l3)
        Me.gb1.Controls.Add(Me.tbEmail)
        Me.gb1.Controls.Add(Me.tbPasswd)
        Me.gb1.Controls.Add(Me.tbDisp)
        Me.gb1.Controls.Add(Me.l8)
        Me.gb1.Controls.Add(Me.tbUser)
        Me.gb1.Controls.Add(Me.l2)
        Me.gb1.Controls.Add(Me.cbAuth)
        Me.gb1.Controls.Add(Me.rbTLS)
        Me.gb1.Controls.Add(Me.rbSSL)
        Me.gb1.Controls.Add(Me.rbNone)
        Me.gb1.Controls.Add(Me.lSec)
        Me.gb1.Controls.Add(Me.tbPort)
        Me.gb1.Controls.Add(Me.l7)
        Me.gb1.Controls.Add(Me.l1)
        Me.gb1.Controls.Add(Me.tbServer)
        Me.gb1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.gb1.Location = New System.Drawing.Point(9, 9)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(566, 145)
        Me.gb1.TabIndex = 0
        Me.gb1.TabStop = False
        Me.gb1.Text = "Server && authentication"
        '
        'l9
        '
        Me.l9.AccessibleDescription = "ea"
        Me.l9.AutoSize = True
        Me.l9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l9.Location = New System.Drawing.Point(286, 116)
        Me.l9.Name = "l9"
        Me.l9.Size = New System.Drawing.Size(79, 15)
        Me.l9.TabIndex = 15
        Me.l9.Text = "&eMail address"
        Me.l9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'l3
        '
        Me.l3.AccessibleDescription = "dis_a"
        Me.l3.AutoSize = True
        Me.l3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l3.Location = New System.Drawing.Point(9, 116)
        Me.l3.Name = "l3"
        Me.l3.Size = New System.Drawing.Size(78, 15)
        Me.l3.TabIndex = 13
        Me.l3.Text = "Display &name"
        Me.l3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbEmail
        '
        Me.tbEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbEmail.Location = New System.Drawing.Point(382, 112)
        Me.tbEmail.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.Size = New System.Drawing.Size(175, 23)
        Me.tbEmail.TabIndex = 16
        '
        'tbPasswd
        '
        Me.tbPasswd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbPasswd.Location = New System.Drawing.Point(382, 80)
        Me.tbPasswd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbPasswd.Name = "tbPasswd"
        Me.tbPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbPasswd.Size = New System.Drawing.Size(175, 23)
        Me.tbPasswd.TabIndex = 12
        '
        'tbDisp
        '
        Me.tbDisp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbDisp.Location = New System.Drawing.Point(102, 112)
        Me.tbDisp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbDisp.Name = "tbDisp"
        Me.tbDisp.Size = New System.Drawing.Size(175, 23)
        Me.tbDisp.TabIndex = 14
        '
        'l8
        '
        Me.l8.AccessibleDescription = "pass"
        Me.l8.AutoSize = True
        Me.l8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l8.Location = New System.Drawing.Point(310, 84)
        Me.l8.Name = "l8"
        Me.l8.Size = New System.Drawing.Size(57, 15)
        Me.l8.TabIndex = 11
        Me.l8.Text = "Pass&word"
        Me.l8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbUser
        '
        Me.tbUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbUser.Location = New System.Drawing.Point(102, 80)
        Me.tbUser.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.Size = New System.Drawing.Size(175, 23)
        Me.tbUser.TabIndex = 10
        '
        'l2
        '
        Me.l2.AccessibleDescription = "user_s"
        Me.l2.AutoSize = True
        Me.l2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l2.Location = New System.Drawing.Point(59, 84)
        Me.l2.Name = "l2"
        Me.l2.Size = New System.Drawing.Size(30, 15)
        Me.l2.TabIndex = 9
        Me.l2.Text = "&User"
        Me.l2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbAuth
        '
        Me.cbAuth.AccessibleDescription = "ar"
        Me.cbAuth.AutoSize = True
        Me.cbAuth.Checked = True
        Me.cbAuth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbAuth.Location = New System.Drawing.Point(15, 52)
        Me.cbAuth.Name = "cbAuth"
        Me.cbAuth.Size = New System.Drawing.Size(152, 19)
        Me.cbAuth.TabIndex = 8
        Me.cbAuth.Text = "Aut&hentication required"
        Me.cbAuth.UseVisualStyleBackColor = True
        '
        'rbTLS
        '
        Me.rbTLS.AutoSize = True
        Me.rbTLS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbTLS.Location = New System.Drawing.Point(503, 52)
        Me.rbTLS.Name = "rbTLS"
        Me.rbTLS.Size = New System.Drawing.Size(44, 19)
        Me.rbTLS.TabIndex = 7
        Me.rbTLS.Tag = ""
        Me.rbTLS.Text = "&TLS"
        Me.rbTLS.UseVisualStyleBackColor = True
        '
        'rbSSL
        '
        Me.rbSSL.AutoSize = True
        Me.rbSSL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSSL.Location = New System.Drawing.Point(446, 52)
        Me.rbSSL.Name = "rbSSL"
        Me.rbSSL.Size = New System.Drawing.Size(43, 19)
        Me.rbSSL.TabIndex = 6
        Me.rbSSL.Tag = ""
        Me.rbSSL.Text = "SS&L"
        Me.rbSSL.UseVisualStyleBackColor = True
        '
        'rbNone
        '
        Me.rbNone.AccessibleDescription = "none_s"
        Me.rbNone.AutoSize = True
        Me.rbNone.Checked = True
        Me.rbNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbNone.Location = New System.Drawing.Point(382, 52)
        Me.rbNone.Name = "rbNone"
        Me.rbNone.Size = New System.Drawing.Size(54, 19)
        Me.rbNone.TabIndex = 5
        Me.rbNone.TabStop = True
        Me.rbNone.Text = "N&one"
        Me.rbNone.UseVisualStyleBackColor = True
        '
        'lSec
        '
        Me.lSec.AccessibleDescription = "secu"
        Me.lSec.AutoSize = True
        Me.lSec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lSec.Location = New System.Drawing.Point(254, 54)
        Me.lSec.Name = "lSec"
        Me.lSec.Size = New System.Drawing.Size(113, 15)
        Me.lSec.TabIndex = 51
        Me.lSec.Text = "Connection security"
        Me.lSec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbPort
        '
        Me.tbPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbPort.Location = New System.Drawing.Point(382, 20)
        Me.tbPort.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbPort.Name = "tbPort"
        Me.tbPort.Size = New System.Drawing.Size(175, 23)
        Me.tbPort.TabIndex = 4
        Me.tbPort.Text = "25"
        '
        'l7
        '
        Me.l7.AccessibleDescription = "port_s"
        Me.l7.AutoSize = True
        Me.l7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l7.Location = New System.Drawing.Point(342, 24)
        Me.l7.Name = "l7"
        Me.l7.Size = New System.Drawing.Size(29, 15)
        Me.l7.TabIndex = 3
        Me.l7.Text = "&Port"
        Me.l7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'l1
        '
        Me.l1.AccessibleDescription = "prs"
        Me.l1.AutoSize = True
        Me.l1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.l1.Location = New System.Drawing.Point(12, 24)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(72, 15)
        Me.l1.TabIndex = 1
        Me.l1.Text = "&SMTP server"
        Me.l1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbServer
        '
        Me.tbServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbServer.Location = New System.Drawing.Point(102, 20)
        Me.tbServer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbServer.Name = "tbServer"
        Me.tbServer.Size = New System.Drawing.Size(175, 23)
        Me.tbServer.TabIndex = 2
        '
        'SMTPEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(583, 396)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.gb3)
        Me.Controls.Add(Me.gb4)
        Me.Controls.Add(Me.gb2)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bSC)
        Me.Controls.Add(Me.bSA)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMTPEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMTPEditor"
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.gb4.ResumeLayout(False)
        Me.gb4.PerformLayout()
        Me.gb3.ResumeLayout(False)
        Me.gb3.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents bCancel As Button
    Friend WithEvents bSC As Button
    Friend WithEvents bSA As Button
    Friend WithEvents gb2 As GroupBox
    Friend WithEvents tbSEmail As TextBox
    Friend WithEvents l10 As Label
    Friend WithEvents tbSDisp As TextBox
    Friend WithEvents l4 As Label
    Friend WithEvents gb4 As GroupBox
    Friend WithEvents tbRRREmail As TextBox
    Friend WithEvents l12 As Label
    Friend WithEvents tbRRRDisp As TextBox
    Friend WithEvents l6 As Label
    Friend WithEvents gb3 As GroupBox
    Friend WithEvents tbRREmail As TextBox
    Friend WithEvents l11 As Label
    Friend WithEvents tbRRDisp As TextBox
    Friend WithEvents l5 As Label
    Friend WithEvents gb1 As GroupBox
    Friend WithEvents l9 As Label
    Friend WithEvents l3 As Label
    Friend WithEvents tbEmail As TextBox
    Friend WithEvents tbPasswd As TextBox
    Friend WithEvents tbDisp As TextBox
    Friend WithEvents l8 As Label
    Friend WithEvents tbUser As TextBox
    Friend WithEvents l2 As Label
    Friend WithEvents cbAuth As CheckBox
    Friend WithEvents rbTLS As RadioButton
    Friend WithEvents rbSSL As RadioButton
    Friend WithEvents rbNone As RadioButton
    Friend WithEvents lSec As Label
    Friend WithEvents tbPort As TextBox
    Friend WithEvents l7 As Label
    Friend WithEvents l1 As Label
    Friend WithEvents tbServer As TextBox
End Class
