<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MacroEditor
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
        Me.l1 = New System.Windows.Forms.Label()
        Me.l2 = New System.Windows.Forms.Label()
        Me.l3 = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.tbText = New System.Windows.Forms.TextBox()
        Me.cbCate = New System.Windows.Forms.ComboBox()
        Me.bSC = New System.Windows.Forms.Button()
        Me.bSA = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'l1
        '
        Me.l1.AccessibleDescription = "macn"
        Me.l1.AutoSize = True
        Me.l1.Location = New System.Drawing.Point(9, 13)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(74, 15)
        Me.l1.TabIndex = 0
        Me.l1.Text = "Macro &name"
        Me.l1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'l2
        '
        Me.l2.AccessibleDescription = "atext"
        Me.l2.AutoSize = True
        Me.l2.Location = New System.Drawing.Point(9, 45)
        Me.l2.Name = "l2"
        Me.l2.Size = New System.Drawing.Size(63, 15)
        Me.l2.TabIndex = 2
        Me.l2.Text = "Actual &text"
        Me.l2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'l3
        '
        Me.l3.AccessibleDescription = "cate"
        Me.l3.AutoSize = True
        Me.l3.Location = New System.Drawing.Point(9, 77)
        Me.l3.Name = "l3"
        Me.l3.Size = New System.Drawing.Size(55, 15)
        Me.l3.TabIndex = 4
        Me.l3.Text = "Cate&gory"
        Me.l3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbName
        '
        Me.tbName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbName.Location = New System.Drawing.Point(104, 9)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(240, 23)
        Me.tbName.TabIndex = 1
        '
        'tbText
        '
        Me.tbText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbText.Location = New System.Drawing.Point(104, 41)
        Me.tbText.Name = "tbText"
        Me.tbText.Size = New System.Drawing.Size(240, 23)
        Me.tbText.TabIndex = 3
        '
        'cbCate
        '
        Me.cbCate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCate.FormattingEnabled = True
        Me.cbCate.Location = New System.Drawing.Point(104, 73)
        Me.cbCate.Name = "cbCate"
        Me.cbCate.Size = New System.Drawing.Size(240, 23)
        Me.cbCate.TabIndex = 5
        '
        'bSC
        '
        Me.bSC.AccessibleDescription = "save_close"
        Me.bSC.Location = New System.Drawing.Point(129, 115)
        Me.bSC.Name = "bSC"
        Me.bSC.Size = New System.Drawing.Size(120, 40)
        Me.bSC.TabIndex = 7
        Me.bSC.Text = "Save && &close"
        Me.bSC.UseVisualStyleBackColor = True
        '
        'bSA
        '
        Me.bSA.AccessibleDescription = "save_add"
        Me.bSA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bSA.Location = New System.Drawing.Point(9, 115)
        Me.bSA.Name = "bSA"
        Me.bSA.Size = New System.Drawing.Size(140, 40)
        Me.bSA.TabIndex = 6
        Me.bSA.Text = "Sa&ve && add"
        Me.bSA.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.AccessibleDescription = "cancel"
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(249, 115)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 40)
        Me.bCancel.TabIndex = 8
        Me.bCancel.Text = "Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(-332, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1000, 1)
        Me.Label4.TabIndex = 34
        '
        'MacroEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(332, 162)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bSC)
        Me.Controls.Add(Me.bSA)
        Me.Controls.Add(Me.cbCate)
        Me.Controls.Add(Me.tbText)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.l1)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MacroEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Macro editor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents l1 As Label
    Friend WithEvents l2 As Label
    Friend WithEvents l3 As Label
    Friend WithEvents tbName As TextBox
    Friend WithEvents tbText As TextBox
    Friend WithEvents cbCate As ComboBox
    Friend WithEvents bSC As Button
    Friend WithEvents bSA As Button
    Friend WithEvents bCancel As Button
    Friend WithEvents Label4 As Label
End Class
