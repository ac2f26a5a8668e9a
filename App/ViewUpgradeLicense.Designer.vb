Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewUpgradeLicense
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
        Dim lvi1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "License type", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "", System.Drawing.Color.Blue, System.Drawing.SystemColors.Window, New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel))}, -1)
        Dim lvi2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Licensed to", ""}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel))
        Dim lvi3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "License expiration", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel))}, -1)
        Dim lvi4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {""}, -1, System.Drawing.Color.Empty, System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(112, Byte), Integer)), Nothing)
        Dim lvi5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "License offer", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel))}, -1)
        Dim lvi6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Spent offer", ""}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel))
        Me.bCancel = New System.Windows.Forms.Button()
        Me.bInput = New System.Windows.Forms.Button()
        Me.lv = New TSSFL.UIControl.TListView()
        Me.chType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cbGetNotice = New System.Windows.Forms.CheckBox()
        Me.nudAdvance = New System.Windows.Forms.NumericUpDown()
        Me.lAdvance = New System.Windows.Forms.Label()
        Me.lEmail = New System.Windows.Forms.Label()
        Me.tbEmail = New System.Windows.Forms.TextBox()
        CType(Me.nudAdvance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bCancel
        '
        Me.bCancel.AccessibleDescription = "close"
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(439, 198)
        Me.bCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(92, 27)
        Me.bCancel.TabIndex = 1
        Me.bCancel.Text = "Close"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'bInput
        '
        Me.bInput.AccessibleDescription = "input_key_s"
        Me.bInput.Location = New System.Drawing.Point(311, 198)
        Me.bInput.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bInput.Name = "bInput"
        Me.bInput.Size = New System.Drawing.Size(119, 27)
        Me.bInput.TabIndex = 0
        Me.bInput.Text = "&Ingrese la clave"
        Me.bInput.UseVisualStyleBackColor = True
        '
        'lv
        '
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chType, Me.chValue})
        Me.lv.FullRowSelect = True
        Me.lv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lv.HideSelection = False
        lvi1.Tag = "lic_type"
        lvi1.UseItemStyleForSubItems = False
        lvi2.Tag = "lic_to"
        lvi2.UseItemStyleForSubItems = False
        lvi3.Tag = "lic_exp"
        lvi3.UseItemStyleForSubItems = False
        lvi5.Tag = "lic_off"
        lvi5.UseItemStyleForSubItems = False
        lvi6.Tag = "lic_spe"
        lvi6.UseItemStyleForSubItems = False
        Me.lv.Items.AddRange(New System.Windows.Forms.ListViewItem() {lvi1, lvi2, lvi3, lvi4, lvi5, lvi6})
        Me.lv.Location = New System.Drawing.Point(9, 9)
        Me.lv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.ShowItemToolTips = True
        Me.lv.Size = New System.Drawing.Size(522, 120)
        Me.lv.TabIndex = 11
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'chType
        '
        Me.chType.Text = ""
        Me.chType.Width = 140
        '
        'chValue
        '
        Me.chValue.Text = ""
        Me.chValue.Width = 375
        '
        'cbGetNotice
        '
        Me.cbGetNotice.AccessibleDescription = "get_notice"
        Me.cbGetNotice.AutoSize = True
        Me.cbGetNotice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbGetNotice.Location = New System.Drawing.Point(9, 138)
        Me.cbGetNotice.Name = "cbGetNotice"
        Me.cbGetNotice.Size = New System.Drawing.Size(367, 19)
        Me.cbGetNotice.TabIndex = 12
        Me.cbGetNotice.Text = "Erhalten Sie eine Benachrichtigung, wenn die Lizenz bald abläuft."
        Me.cbGetNotice.UseVisualStyleBackColor = True
        '
        'nudAdvance
        '
        Me.nudAdvance.Enabled = False
        Me.nudAdvance.Location = New System.Drawing.Point(188, 166)
        Me.nudAdvance.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudAdvance.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAdvance.Name = "nudAdvance"
        Me.nudAdvance.Size = New System.Drawing.Size(40, 23)
        Me.nudAdvance.TabIndex = 76
        Me.nudAdvance.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lAdvance
        '
        Me.lAdvance.AccessibleDescription = "days_advance"
        Me.lAdvance.AutoSize = True
        Me.lAdvance.Enabled = False
        Me.lAdvance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lAdvance.Location = New System.Drawing.Point(9, 170)
        Me.lAdvance.Name = "lAdvance"
        Me.lAdvance.Size = New System.Drawing.Size(170, 15)
        Me.lAdvance.TabIndex = 77
        Me.lAdvance.Text = "Quantos dias de antecedência?"
        Me.lAdvance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lEmail
        '
        Me.lEmail.AccessibleDescription = "email_to"
        Me.lEmail.AutoSize = True
        Me.lEmail.Enabled = False
        Me.lEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lEmail.Location = New System.Drawing.Point(241, 170)
        Me.lEmail.Name = "lEmail"
        Me.lEmail.Size = New System.Drawing.Size(167, 15)
        Me.lEmail.TabIndex = 77
        Me.lEmail.Text = "Enviar un correo electrónico a:"
        Me.lEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbEmail
        '
        Me.tbEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbEmail.Enabled = False
        Me.tbEmail.Location = New System.Drawing.Point(420, 166)
        Me.tbEmail.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.Size = New System.Drawing.Size(175, 23)
        Me.tbEmail.TabIndex = 78
        '
        'ViewUpgradeLicense
        '
        Me.AccessibleDescription = "view_up_license"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(540, 233)
        Me.Controls.Add(Me.tbEmail)
        Me.Controls.Add(Me.lEmail)
        Me.Controls.Add(Me.lAdvance)
        Me.Controls.Add(Me.nudAdvance)
        Me.Controls.Add(Me.cbGetNotice)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.bInput)
        Me.Controls.Add(Me.bCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ViewUpgradeLicense"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View/upgrade license"
        CType(Me.nudAdvance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents bInput As System.Windows.Forms.Button
    Friend WithEvents lv As TSSFL.UIControl.TListView
    Friend WithEvents chType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbGetNotice As System.Windows.Forms.CheckBox
    Friend WithEvents nudAdvance As System.Windows.Forms.NumericUpDown
    Friend WithEvents lAdvance As System.Windows.Forms.Label
    Friend WithEvents lEmail As System.Windows.Forms.Label
    Friend WithEvents tbEmail As System.Windows.Forms.TextBox
End Class
