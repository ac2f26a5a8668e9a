<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NonOBOProg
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
        Me.pbSend = New System.Windows.Forms.PictureBox()
        Me.lRecs = New System.Windows.Forms.Label()
        Me.lAcc = New System.Windows.Forms.Label()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.lProgress = New System.Windows.Forms.Label()
        Me.bClose = New System.Windows.Forms.Button()
        CType(Me.pbSend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbSend
        '
        Me.pbSend.Image = Global.My.Resources.Resources.send48
        Me.pbSend.Location = New System.Drawing.Point(9, 9)
        Me.pbSend.Name = "pbSend"
        Me.pbSend.Size = New System.Drawing.Size(48, 48)
        Me.pbSend.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbSend.TabIndex = 0
        Me.pbSend.TabStop = False
        '
        'lRecs
        '
        Me.lRecs.AutoEllipsis = True
        Me.lRecs.Location = New System.Drawing.Point(66, 12)
        Me.lRecs.Name = "lRecs"
        Me.lRecs.Size = New System.Drawing.Size(385, 18)
        Me.lRecs.TabIndex = 1
        Me.lRecs.Text = "Receivers"
        '
        'lAcc
        '
        Me.lAcc.AutoEllipsis = True
        Me.lAcc.Location = New System.Drawing.Point(66, 36)
        Me.lAcc.Name = "lAcc"
        Me.lAcc.Size = New System.Drawing.Size(385, 18)
        Me.lAcc.TabIndex = 2
        Me.lAcc.Text = "SMTP account"
        '
        'pb
        '
        Me.pb.Location = New System.Drawing.Point(9, 68)
        Me.pb.MarqueeAnimationSpeed = 30
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(442, 18)
        Me.pb.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pb.TabIndex = 3
        '
        'lProgress
        '
        Me.lProgress.AutoEllipsis = True
        Me.lProgress.Location = New System.Drawing.Point(9, 92)
        Me.lProgress.Name = "lProgress"
        Me.lProgress.Size = New System.Drawing.Size(442, 36)
        Me.lProgress.TabIndex = 4
        Me.lProgress.Text = "..."
        '
        'bClose
        '
        Me.bClose.AccessibleDescription = "close"
        Me.bClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bClose.Enabled = False
        Me.bClose.Location = New System.Drawing.Point(359, 134)
        Me.bClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(92, 27)
        Me.bClose.TabIndex = 0
        Me.bClose.Text = "Close"
        Me.bClose.UseVisualStyleBackColor = True
        '
        'NonOBOProg
        '
        Me.AccessibleDescription = "send"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bClose
        Me.ClientSize = New System.Drawing.Size(460, 170)
        Me.ControlBox = False
        Me.Controls.Add(Me.bClose)
        Me.Controls.Add(Me.lProgress)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.lAcc)
        Me.Controls.Add(Me.lRecs)
        Me.Controls.Add(Me.pbSend)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NonOBOProg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send"
        CType(Me.pbSend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pbSend As System.Windows.Forms.PictureBox
    Friend WithEvents lRecs As System.Windows.Forms.Label
    Friend WithEvents lAcc As System.Windows.Forms.Label
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents lProgress As System.Windows.Forms.Label
    Friend WithEvents bClose As System.Windows.Forms.Button
End Class
