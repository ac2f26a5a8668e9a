<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MacrosManager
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
        Me.components = New System.ComponentModel.Container()
        Me.tlv = New TSSFL.UIControl.TListView()
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.chText = New System.Windows.Forms.ColumnHeader()
        Me.chCate = New System.Windows.Forms.ColumnHeader()
        Me.bAdd = New System.Windows.Forms.Button()
        Me.bEdit = New System.Windows.Forms.Button()
        Me.bDel = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.t = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'tlv
        '
        Me.tlv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chText, Me.chCate})
        Me.tlv.FullRowSelect = True
        Me.tlv.GridLines = True
        Me.tlv.HideSelection = False
        Me.tlv.Location = New System.Drawing.Point(9, 9)
        Me.tlv.Name = "tlv"
        Me.tlv.ShowItemToolTips = True
        Me.tlv.Size = New System.Drawing.Size(690, 536)
        Me.tlv.TabIndex = 0
        Me.tlv.UseCompatibleStateImageBehavior = False
        Me.tlv.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Tag = "name"
        Me.chName.Text = "Name"
        Me.chName.Width = 198
        '
        'chText
        '
        Me.chText.Tag = "stext"
        Me.chText.Text = "(Sample) Text"
        Me.chText.Width = 288
        '
        'chCate
        '
        Me.chCate.Tag = "categ"
        Me.chCate.Text = "Category"
        Me.chCate.Width = 200
        '
        'bAdd
        '
        Me.bAdd.AccessibleDescription = "add3"
        Me.bAdd.Location = New System.Drawing.Point(282, 554)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(111, 25)
        Me.bAdd.TabIndex = 1
        Me.bAdd.Text = "&Add..."
        Me.bAdd.UseVisualStyleBackColor = True
        '
        'bEdit
        '
        Me.bEdit.AccessibleDescription = "edit3"
        Me.bEdit.Location = New System.Drawing.Point(402, 554)
        Me.bEdit.Name = "bEdit"
        Me.bEdit.Size = New System.Drawing.Size(93, 25)
        Me.bEdit.TabIndex = 2
        Me.bEdit.Text = "&Edit..."
        Me.bEdit.UseVisualStyleBackColor = True
        '
        'bDel
        '
        Me.bDel.AccessibleDescription = "del2"
        Me.bDel.Location = New System.Drawing.Point(504, 554)
        Me.bDel.Name = "bDel"
        Me.bDel.Size = New System.Drawing.Size(93, 25)
        Me.bDel.TabIndex = 3
        Me.bDel.Text = "&Delete"
        Me.bDel.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.AccessibleDescription = "cancel"
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(606, 554)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(93, 25)
        Me.bCancel.TabIndex = 4
        Me.bCancel.Text = "Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "pred"
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(9, 548)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 15)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Gray - Predefined."
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = "userd"
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 567)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 15)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Normal - User-defined."
        '
        't
        '
        Me.t.Enabled = True
        Me.t.Interval = 1600
        '
        'MacrosManager
        '
        Me.AccessibleDescription = "mc"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(708, 586)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bDel)
        Me.Controls.Add(Me.bEdit)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.tlv)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MacrosManager"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Macros manager"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlv As TSSFL.UIControl.TListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chText As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCate As System.Windows.Forms.ColumnHeader
    Friend WithEvents bAdd As System.Windows.Forms.Button
    Friend WithEvents bEdit As System.Windows.Forms.Button
    Friend WithEvents bDel As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As Label
    Friend WithEvents t As Timer
End Class
