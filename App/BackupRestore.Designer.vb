<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BackupRestore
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.bRestore = New System.Windows.Forms.Button()
        Me.bBack = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.clbOpts = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'bRestore
        '
        Me.bRestore.AccessibleDescription = "restore_data"
        Me.bRestore.AutoSize = True
        Me.bRestore.Location = New System.Drawing.Point(191, 128)
        Me.bRestore.Name = "bRestore"
        Me.bRestore.Size = New System.Drawing.Size(114, 27)
        Me.bRestore.TabIndex = 4
        Me.bRestore.Text = "Wiede&rherstellen..."
        Me.bRestore.UseVisualStyleBackColor = True
        '
        'bBack
        '
        Me.bBack.AccessibleDescription = "backup"
        Me.bBack.AutoSize = True
        Me.bBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bBack.Location = New System.Drawing.Point(9, 128)
        Me.bBack.Name = "bBack"
        Me.bBack.Size = New System.Drawing.Size(143, 27)
        Me.bBack.TabIndex = 3
        Me.bBack.Text = "Copia de seguridad(&B)..."
        Me.bBack.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.AccessibleDescription = "cancel"
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(314, 128)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(79, 27)
        Me.bCancel.TabIndex = 5
        Me.bCancel.Text = "Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'clbOpts
        '
        Me.clbOpts.CheckOnClick = True
        Me.clbOpts.FormattingEnabled = True
        Me.clbOpts.Items.AddRange(New Object() {"Basic data (e.g. SMTP accounts)", "Settings (contains license)", "Templates", "Input prompts", "Sending logs"})
        Me.clbOpts.Location = New System.Drawing.Point(9, 25)
        Me.clbOpts.Name = "clbOpts"
        Me.clbOpts.Size = New System.Drawing.Size(384, 94)
        Me.clbOpts.TabIndex = 1
        Me.clbOpts.ThreeDCheckBoxes = True
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "back_restore_opts"
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(384, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Check backing up/restoring options"
        '
        'BackupRestore
        '
        Me.AccessibleDescription = "back_restore"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(402, 163)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.clbOpts)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bRestore)
        Me.Controls.Add(Me.bBack)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BackupRestore"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Back up / restore data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bRestore As Button
    Friend WithEvents bBack As Button
    Friend WithEvents bCancel As Button
    Friend WithEvents clbOpts As CheckedListBox
    Friend WithEvents Label1 As Label
End Class
