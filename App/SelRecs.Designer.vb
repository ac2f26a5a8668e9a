<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelRecs
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.bOpen = New System.Windows.Forms.Button()
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.bClear = New System.Windows.Forms.Button()
        Me.bDel = New System.Windows.Forms.Button()
        Me.lb = New System.Windows.Forms.ListBox()
        Me.lCount = New System.Windows.Forms.Label()
        Me.lProgress = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'bOK
        '
        Me.bOK.AccessibleDescription = "ok"
        Me.bOK.AutoSize = True
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bOK.Location = New System.Drawing.Point(128, 550)
        Me.bOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(69, 27)
        Me.bOK.TabIndex = 4
        Me.bOK.Text = "OK"
        '
        'bCancel
        '
        Me.bCancel.AccessibleDescription = "cancel"
        Me.bCancel.AutoSize = True
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bCancel.Location = New System.Drawing.Point(206, 550)
        Me.bCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(69, 27)
        Me.bCancel.TabIndex = 5
        Me.bCancel.Text = "Cancel"
        '
        'bOpen
        '
        Me.bOpen.AccessibleDescription = "open2"
        Me.bOpen.AccessibleName = "open2_tip"
        Me.bOpen.AutoSize = True
        Me.bOpen.FlatAppearance.BorderSize = 0
        Me.bOpen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bOpen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bOpen.Image = Global.My.Resources.Resources.open32
        Me.bOpen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bOpen.Location = New System.Drawing.Point(9, 9)
        Me.bOpen.Name = "bOpen"
        Me.bOpen.Size = New System.Drawing.Size(90, 38)
        Me.bOpen.TabIndex = 1
        Me.bOpen.Text = "&Open..."
        Me.bOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tt.SetToolTip(Me.bOpen, "Opens a recipients file and adds its recipients to the list <Ctrl+O>.")
        Me.bOpen.UseVisualStyleBackColor = True
        '
        'tt
        '
        Me.tt.IsBalloon = True
        '
        'bClear
        '
        Me.bClear.AccessibleDescription = "clear"
        Me.bClear.AccessibleName = "clear_tip"
        Me.bClear.AutoSize = True
        Me.bClear.FlatAppearance.BorderSize = 0
        Me.bClear.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClear.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClear.Image = Global.My.Resources.Resources.clear32
        Me.bClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bClear.Location = New System.Drawing.Point(201, 9)
        Me.bClear.Name = "bClear"
        Me.bClear.Size = New System.Drawing.Size(74, 38)
        Me.bClear.TabIndex = 3
        Me.bClear.Text = "C&lear"
        Me.bClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tt.SetToolTip(Me.bClear, "Clears the recipients list.")
        Me.bClear.UseVisualStyleBackColor = True
        '
        'bDel
        '
        Me.bDel.AccessibleDescription = "remove"
        Me.bDel.AccessibleName = "del2_tip"
        Me.bDel.AutoSize = True
        Me.bDel.FlatAppearance.BorderSize = 0
        Me.bDel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bDel.Image = Global.My.Resources.Resources.del321
        Me.bDel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bDel.Location = New System.Drawing.Point(108, 9)
        Me.bDel.Name = "bDel"
        Me.bDel.Size = New System.Drawing.Size(84, 38)
        Me.bDel.TabIndex = 2
        Me.bDel.Text = "&Delete"
        Me.bDel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tt.SetToolTip(Me.bDel, "Deletes the selected recipients from the list <Del>.")
        Me.bDel.UseVisualStyleBackColor = True
        '
        'lb
        '
        Me.lb.FormattingEnabled = True
        Me.lb.HorizontalScrollbar = True
        Me.lb.ItemHeight = 15
        Me.lb.Location = New System.Drawing.Point(9, 57)
        Me.lb.Name = "lb"
        Me.lb.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lb.Size = New System.Drawing.Size(266, 484)
        Me.lb.Sorted = True
        Me.lb.TabIndex = 0
        '
        'lCount
        '
        Me.lCount.AutoSize = True
        Me.lCount.Font = New System.Drawing.Font("Segoe UI", 14.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lCount.Location = New System.Drawing.Point(9, 553)
        Me.lCount.Name = "lCount"
        Me.lCount.Size = New System.Drawing.Size(53, 20)
        Me.lCount.TabIndex = 135
        Me.lCount.Text = "Sum: 0"
        '
        'lProgress
        '
        Me.lProgress.AutoSize = True
        Me.lProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lProgress.Font = New System.Drawing.Font("Segoe UI", 24.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lProgress.ForeColor = System.Drawing.Color.Yellow
        Me.lProgress.Location = New System.Drawing.Point(-13, 275)
        Me.lProgress.Name = "lProgress"
        Me.lProgress.Size = New System.Drawing.Size(271, 37)
        Me.lProgress.TabIndex = 136
        Me.lProgress.Text = "Testing, please wait..."
        Me.lProgress.Visible = False
        '
        'SelRecs
        '
        Me.AcceptButton = Me.bOK
        Me.AccessibleDescription = "sel_recs"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(284, 584)
        Me.Controls.Add(Me.lProgress)
        Me.Controls.Add(Me.lCount)
        Me.Controls.Add(Me.lb)
        Me.Controls.Add(Me.bDel)
        Me.Controls.Add(Me.bClear)
        Me.Controls.Add(Me.bOpen)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelRecs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select recipients from files"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bOK As Button
    Friend WithEvents bCancel As Button
    Friend WithEvents bOpen As Button
    Friend WithEvents tt As ToolTip
    Friend WithEvents bClear As Button
    Friend WithEvents bDel As Button
    Friend WithEvents lb As ListBox
    Friend WithEvents lCount As Label
    Friend WithEvents lProgress As Label
End Class
