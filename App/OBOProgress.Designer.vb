' Columns 5, 6 and 7 of tlv are the progress, result and
' reason that SendOne writes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OBOProgress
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
        Me.lSummary = New System.Windows.Forms.Label()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.bPause = New System.Windows.Forms.Button()
        Me.bStop = New System.Windows.Forms.Button()
        Me.tlv = New TSSFL.UIControl.TListView()
        Me.chNo = New System.Windows.Forms.ColumnHeader()
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.chAddr = New System.Windows.Forms.ColumnHeader()
        Me.chAcc = New System.Windows.Forms.ColumnHeader()
        Me.chTime = New System.Windows.Forms.ColumnHeader()
        Me.chProgress = New System.Windows.Forms.ColumnHeader()
        Me.chResult = New System.Windows.Forms.ColumnHeader()
        Me.chReason = New System.Windows.Forms.ColumnHeader()
        Me.il = New System.Windows.Forms.ImageList(Me.components)
        Me.bClose = New System.Windows.Forms.Button()
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lSummary
        '
        Me.lSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lSummary.AutoEllipsis = True
        Me.lSummary.Location = New System.Drawing.Point(9, 12)
        Me.lSummary.Name = "lSummary"
        Me.lSummary.Size = New System.Drawing.Size(618, 18)
        Me.lSummary.TabIndex = 4
        Me.lSummary.Text = "Receivers"
        '
        'pb
        '
        Me.pb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb.Location = New System.Drawing.Point(9, 38)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(618, 18)
        Me.pb.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pb.TabIndex = 5
        '
        'bPause
        '
        Me.bPause.AccessibleName = "pause"
        Me.bPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bPause.Image = Global.My.Resources.Resources.pause48
        Me.bPause.Location = New System.Drawing.Point(636, 4)
        Me.bPause.Name = "bPause"
        Me.bPause.Size = New System.Drawing.Size(56, 56)
        Me.bPause.TabIndex = 1
        Me.bPause.UseVisualStyleBackColor = True
        '
        'bStop
        '
        Me.bStop.AccessibleName = "stop"
        Me.bStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bStop.Image = Global.My.Resources.Resources.stop48
        Me.bStop.Location = New System.Drawing.Point(698, 4)
        Me.bStop.Name = "bStop"
        Me.bStop.Size = New System.Drawing.Size(56, 56)
        Me.bStop.TabIndex = 2
        Me.bStop.UseVisualStyleBackColor = True
        '
        'tlv
        '
        Me.tlv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNo, Me.chName, Me.chAddr, Me.chAcc, Me.chTime, Me.chProgress, Me.chResult, Me.chReason})
        Me.tlv.FullRowSelect = True
        Me.tlv.GridLines = True
        Me.tlv.HideSelection = False
        Me.tlv.Location = New System.Drawing.Point(9, 66)
        Me.tlv.MultiSelect = False
        Me.tlv.Name = "tlv"
        Me.tlv.ShowItemToolTips = True
        Me.tlv.Size = New System.Drawing.Size(745, 340)
        Me.tlv.SmallImageList = Me.il
        Me.tlv.TabIndex = 3
        Me.tlv.UseCompatibleStateImageBehavior = False
        Me.tlv.View = System.Windows.Forms.View.Details
        '
        'chNo
        '
        Me.chNo.Text = "#"
        Me.chNo.Width = 50
        '
        'chName
        '
        Me.chName.Tag = "name"
        Me.chName.Text = "Name"
        Me.chName.Width = 110
        '
        'chAddr
        '
        Me.chAddr.Tag = "ead"
        Me.chAddr.Text = "eMail address"
        Me.chAddr.Width = 160
        '
        'chAcc
        '
        Me.chAcc.Tag = "sma"
        Me.chAcc.Text = "SMTP account"
        Me.chAcc.Width = 140
        '
        'chTime
        '
        Me.chTime.Tag = "end_time"
        Me.chTime.Text = "End time"
        Me.chTime.Width = 70
        '
        'chProgress
        '
        Me.chProgress.Tag = "progress"
        Me.chProgress.Text = "Progress"
        Me.chProgress.Width = 150
        '
        'chResult
        '
        Me.chResult.Tag = "result"
        Me.chResult.Text = "Result"
        Me.chResult.Width = 70
        '
        'chReason
        '
        Me.chReason.Tag = "fail_rea2"
        Me.chReason.Text = "Failure reason"
        Me.chReason.Width = 200
        '
        'il
        '
        Me.il.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.il.ImageSize = New System.Drawing.Size(16, 16)
        Me.il.TransparentColor = System.Drawing.Color.Transparent
        '
        'bClose
        '
        Me.bClose.AccessibleDescription = "close"
        Me.bClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bClose.Enabled = False
        Me.bClose.Location = New System.Drawing.Point(662, 414)
        Me.bClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(92, 27)
        Me.bClose.TabIndex = 0
        Me.bClose.Text = "Close"
        Me.bClose.UseVisualStyleBackColor = True
        '
        'OBOProgress
        '
        Me.AccessibleDescription = "send"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bClose
        Me.ClientSize = New System.Drawing.Size(763, 450)
        Me.Controls.Add(Me.bClose)
        Me.Controls.Add(Me.tlv)
        Me.Controls.Add(Me.bStop)
        Me.Controls.Add(Me.bPause)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.lSummary)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(560, 300)
        Me.Name = "OBOProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lSummary As System.Windows.Forms.Label
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents bPause As System.Windows.Forms.Button
    Friend WithEvents bStop As System.Windows.Forms.Button
    Friend WithEvents tlv As TSSFL.UIControl.TListView
    Friend WithEvents chNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAddr As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAcc As System.Windows.Forms.ColumnHeader
    Friend WithEvents chTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents chProgress As System.Windows.Forms.ColumnHeader
    Friend WithEvents chResult As System.Windows.Forms.ColumnHeader
    Friend WithEvents chReason As System.Windows.Forms.ColumnHeader
    Friend WithEvents il As System.Windows.Forms.ImageList
    Friend WithEvents bClose As System.Windows.Forms.Button
    Friend WithEvents tt As System.Windows.Forms.ToolTip
End Class
