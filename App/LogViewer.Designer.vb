<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogViewer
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
        Me.chEmailFile = New System.Windows.Forms.ColumnHeader()
        Me.chStart = New System.Windows.Forms.ColumnHeader()
        Me.chEnd = New System.Windows.Forms.ColumnHeader()
        Me.chSpent = New System.Windows.Forms.ColumnHeader()
        Me.chRecs = New System.Windows.Forms.ColumnHeader()
        Me.chSucc = New System.Windows.Forms.ColumnHeader()
        Me.tlvS = New TSSFL.UIControl.TListView()
        Me.chOBO = New System.Windows.Forms.ColumnHeader()
        Me.chPlan = New System.Windows.Forms.ColumnHeader()
        Me.chMethod = New System.Windows.Forms.ColumnHeader()
        Me.chFailure = New System.Windows.Forms.ColumnHeader()
        Me.chCancelled = New System.Windows.Forms.ColumnHeader()
        Me.il = New System.Windows.Forms.ImageList(Me.components)
        Me.cmsD = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiCopyFailure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlvD = New TSSFL.UIControl.TListView()
        Me.chRec = New System.Windows.Forms.ColumnHeader()
        Me.chAcc = New System.Windows.Forms.ColumnHeader()
        Me.chResult = New System.Windows.Forms.ColumnHeader()
        Me.chReason = New System.Windows.Forms.ColumnHeader()
        Me.pc = New System.Drawing.PieChart.PieChartControl()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lFC = New System.Windows.Forms.Label()
        Me.lSum = New System.Windows.Forms.Label()
        Me.lDetail = New System.Windows.Forms.Label()
        Me.l3D = New System.Windows.Forms.Label()
        Me.pFC = New System.Windows.Forms.Panel()
        Me.rbSpecific = New System.Windows.Forms.RadioButton()
        Me.rbExact = New System.Windows.Forms.RadioButton()
        Me.cbEmails = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbExact = New System.Windows.Forms.ComboBox()
        Me.dtpT = New System.Windows.Forms.DateTimePicker()
        Me.dtpF = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbTips = New System.Windows.Forms.TextBox()
        Me.lTips = New System.Windows.Forms.Label()
        Me.lProgress = New System.Windows.Forms.Label()
        Me.cmsD.SuspendLayout()
        Me.pc.SuspendLayout()
        Me.pFC.SuspendLayout()
        Me.SuspendLayout()
        '
        'chEmailFile
        '
        Me.chEmailFile.Text = "Template"
        Me.chEmailFile.Width = 185
        '
        'chStart
        '
        Me.chStart.Tag = "134"
        Me.chStart.Text = "Start time"
        Me.chStart.Width = 134
        '
        'chEnd
        '
        Me.chEnd.Tag = "134"
        Me.chEnd.Text = "End time"
        Me.chEnd.Width = 134
        '
        'chSpent
        '
        Me.chSpent.Tag = "167"
        Me.chSpent.Text = "Spent"
        Me.chSpent.Width = 100
        '
        'chRecs
        '
        Me.chRecs.Tag = "80"
        Me.chRecs.Text = "Receivers"
        Me.chRecs.Width = 70
        '
        'chSucc
        '
        Me.chSucc.Tag = "90"
        Me.chSucc.Text = "Success"
        Me.chSucc.Width = 90
        '
        'tlvS
        '
        Me.tlvS.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chEmailFile, Me.chOBO, Me.chPlan, Me.chStart, Me.chEnd, Me.chMethod, Me.chSpent, Me.chRecs, Me.chSucc, Me.chFailure, Me.chCancelled})
        Me.tlvS.FullRowSelect = True
        Me.tlvS.GridLines = True
        Me.tlvS.HideSelection = False
        Me.tlvS.Location = New System.Drawing.Point(12, 273)
        Me.tlvS.MultiSelect = False
        Me.tlvS.Name = "tlvS"
        Me.tlvS.ShowItemToolTips = True
        Me.tlvS.Size = New System.Drawing.Size(931, 134)
        Me.tlvS.SmallImageList = Me.il
        Me.tlvS.TabIndex = 13
        Me.tlvS.UseCompatibleStateImageBehavior = False
        Me.tlvS.View = System.Windows.Forms.View.Details
        '
        'chOBO
        '
        Me.chOBO.Tag = "146"
        Me.chOBO.Text = "One-by-one?"
        Me.chOBO.Width = 56
        '
        'chPlan
        '
        Me.chPlan.Tag = "143"
        Me.chPlan.Text = "Plan time"
        Me.chPlan.Width = 134
        '
        'chMethod
        '
        Me.chMethod.Tag = "75"
        Me.chMethod.Text = "Method"
        Me.chMethod.Width = 65
        '
        'chFailure
        '
        Me.chFailure.Tag = "85"
        Me.chFailure.Text = "Failure"
        Me.chFailure.Width = 85
        '
        'chCancelled
        '
        Me.chCancelled.Tag = "120"
        Me.chCancelled.Text = "Cancelled"
        Me.chCancelled.Width = 95
        '
        'il
        '
        Me.il.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.il.ImageSize = New System.Drawing.Size(16, 16)
        Me.il.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmsD
        '
        Me.cmsD.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmsD.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCopyFailure})
        Me.cmsD.Name = "cms"
        Me.cmsD.Size = New System.Drawing.Size(211, 26)
        '
        'tsmiCopyFailure
        '
        Me.tsmiCopyFailure.AccessibleDescription = "copy_failure"
        Me.tsmiCopyFailure.Name = "tsmiCopyFailure"
        Me.tsmiCopyFailure.Size = New System.Drawing.Size(210, 22)
        Me.tsmiCopyFailure.Text = "Copy all 'Failure' receivers"
        '
        'tlvD
        '
        Me.tlvD.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chRec, Me.chAcc, Me.chResult, Me.chReason})
        Me.tlvD.ContextMenuStrip = Me.cmsD
        Me.tlvD.FullRowSelect = True
        Me.tlvD.GridLines = True
        Me.tlvD.HideSelection = False
        Me.tlvD.Location = New System.Drawing.Point(11, 442)
        Me.tlvD.MultiSelect = False
        Me.tlvD.Name = "tlvD"
        Me.tlvD.ShowItemToolTips = True
        Me.tlvD.Size = New System.Drawing.Size(583, 137)
        Me.tlvD.SmallImageList = Me.il
        Me.tlvD.TabIndex = 15
        Me.tlvD.UseCompatibleStateImageBehavior = False
        Me.tlvD.View = System.Windows.Forms.View.Details
        '
        'chRec
        '
        Me.chRec.Text = "Receiver"
        Me.chRec.Width = 250
        '
        'chAcc
        '
        Me.chAcc.Text = "SMTP account"
        Me.chAcc.Width = 200
        '
        'chResult
        '
        Me.chResult.Text = "Result"
        Me.chResult.Width = 80
        '
        'chReason
        '
        Me.chReason.Text = "Failure reason"
        Me.chReason.Width = 272
        '
        'pc
        '
        Me.pc.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.pc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pc.Controls.Add(Me.Label9)
        Me.pc.Controls.Add(Me.Label10)
        Me.pc.Controls.Add(Me.Label3)
        Me.pc.Controls.Add(Me.Label4)
        Me.pc.Controls.Add(Me.Label7)
        Me.pc.Controls.Add(Me.Label8)
        Me.pc.Location = New System.Drawing.Point(663, 307)
        Me.pc.Name = "pc"
        Me.pc.Size = New System.Drawing.Size(245, 279)
        Me.pc.TabIndex = 17
        Me.pc.ToolTips = Nothing
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = "succ"
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label9.Location = New System.Drawing.Point(70, 218)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 15)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Success"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.ForestGreen
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(9, 219)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 12)
        Me.Label10.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = "cancelled"
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Chocolate
        Me.Label3.Location = New System.Drawing.Point(70, 253)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Cancelled"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Chocolate
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 255)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 12)
        Me.Label4.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = "failure"
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(70, 235)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Failure"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Red
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(9, 237)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 12)
        Me.Label8.TabIndex = 0
        '
        'lFC
        '
        Me.lFC.AccessibleDescription = "fil"
        Me.lFC.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.lFC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lFC.Font = New System.Drawing.Font("Segoe UI", 14.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lFC.ForeColor = System.Drawing.Color.White
        Me.lFC.Location = New System.Drawing.Point(-1, 0)
        Me.lFC.Name = "lFC"
        Me.lFC.Size = New System.Drawing.Size(927, 22)
        Me.lFC.TabIndex = 6
        Me.lFC.Text = "Filter"
        Me.lFC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lSum
        '
        Me.lSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.lSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lSum.Font = New System.Drawing.Font("Segoe UI", 14.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lSum.ForeColor = System.Drawing.Color.White
        Me.lSum.Location = New System.Drawing.Point(11, 237)
        Me.lSum.Name = "lSum"
        Me.lSum.Size = New System.Drawing.Size(932, 22)
        Me.lSum.TabIndex = 12
        Me.lSum.Text = "Summary"
        Me.lSum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lDetail
        '
        Me.lDetail.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.lDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lDetail.Font = New System.Drawing.Font("Segoe UI", 14.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lDetail.ForeColor = System.Drawing.Color.White
        Me.lDetail.Location = New System.Drawing.Point(12, 410)
        Me.lDetail.Name = "lDetail"
        Me.lDetail.Size = New System.Drawing.Size(548, 22)
        Me.lDetail.TabIndex = 14
        Me.lDetail.Text = "Detail"
        Me.lDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'l3D
        '
        Me.l3D.AccessibleDescription = "ddd"
        Me.l3D.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.l3D.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.l3D.Font = New System.Drawing.Font("Segoe UI", 14.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.l3D.ForeColor = System.Drawing.Color.White
        Me.l3D.Location = New System.Drawing.Point(643, 410)
        Me.l3D.Name = "l3D"
        Me.l3D.Size = New System.Drawing.Size(245, 22)
        Me.l3D.TabIndex = 16
        Me.l3D.Text = "3D pie chart"
        Me.l3D.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pFC
        '
        Me.pFC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pFC.Controls.Add(Me.rbSpecific)
        Me.pFC.Controls.Add(Me.rbExact)
        Me.pFC.Controls.Add(Me.cbEmails)
        Me.pFC.Controls.Add(Me.Label1)
        Me.pFC.Controls.Add(Me.cbExact)
        Me.pFC.Controls.Add(Me.dtpT)
        Me.pFC.Controls.Add(Me.dtpF)
        Me.pFC.Controls.Add(Me.Label2)
        Me.pFC.Controls.Add(Me.lFC)
        Me.pFC.Location = New System.Drawing.Point(11, 133)
        Me.pFC.Name = "pFC"
        Me.pFC.Size = New System.Drawing.Size(973, 92)
        Me.pFC.TabIndex = 2
        '
        'rbSpecific
        '
        Me.rbSpecific.AccessibleDescription = "date_range"
        Me.rbSpecific.AutoSize = True
        Me.rbSpecific.Location = New System.Drawing.Point(188, 31)
        Me.rbSpecific.Name = "rbSpecific"
        Me.rbSpecific.Size = New System.Drawing.Size(125, 19)
        Me.rbSpecific.TabIndex = 6
        Me.rbSpecific.Text = "&Specific date range"
        Me.rbSpecific.UseVisualStyleBackColor = True
        '
        'rbExact
        '
        Me.rbExact.AccessibleDescription = "sent_period"
        Me.rbExact.AutoSize = True
        Me.rbExact.Checked = True
        Me.rbExact.Location = New System.Drawing.Point(9, 31)
        Me.rbExact.Name = "rbExact"
        Me.rbExact.Size = New System.Drawing.Size(114, 19)
        Me.rbExact.TabIndex = 0
        Me.rbExact.TabStop = True
        Me.rbExact.Text = "&Exact sent period"
        Me.rbExact.UseVisualStyleBackColor = True
        '
        'cbEmails
        '
        Me.cbEmails.FormattingEnabled = True
        Me.cbEmails.Location = New System.Drawing.Point(728, 59)
        Me.cbEmails.Name = "cbEmails"
        Me.cbEmails.Size = New System.Drawing.Size(170, 23)
        Me.cbEmails.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "temp_s"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(728, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "&Template"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbExact
        '
        Me.cbExact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExact.FormattingEnabled = True
        Me.cbExact.Location = New System.Drawing.Point(9, 59)
        Me.cbExact.Name = "cbExact"
        Me.cbExact.Size = New System.Drawing.Size(170, 23)
        Me.cbExact.TabIndex = 5
        '
        'dtpT
        '
        Me.dtpT.CustomFormat = ""
        Me.dtpT.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpT.Location = New System.Drawing.Point(469, 59)
        Me.dtpT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dtpT.Name = "dtpT"
        Me.dtpT.Size = New System.Drawing.Size(250, 23)
        Me.dtpT.TabIndex = 9
        '
        'dtpF
        '
        Me.dtpF.CustomFormat = ""
        Me.dtpF.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpF.Location = New System.Drawing.Point(188, 59)
        Me.dtpF.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dtpF.Name = "dtpF"
        Me.dtpF.Size = New System.Drawing.Size(250, 23)
        Me.dtpF.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(447, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "-"
        '
        'tbTips
        '
        Me.tbTips.AccessibleDescription = "log_tips"
        Me.tbTips.BackColor = System.Drawing.SystemColors.Control
        Me.tbTips.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbTips.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tbTips.Location = New System.Drawing.Point(6, 30)
        Me.tbTips.Multiline = True
        Me.tbTips.Name = "tbTips"
        Me.tbTips.ReadOnly = True
        Me.tbTips.Size = New System.Drawing.Size(966, 53)
        Me.tbTips.TabIndex = 101
        '
        'lTips
        '
        Me.lTips.AccessibleDescription = "tips"
        Me.lTips.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.lTips.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lTips.Font = New System.Drawing.Font("Segoe UI", 14.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lTips.ForeColor = System.Drawing.Color.White
        Me.lTips.Location = New System.Drawing.Point(6, 8)
        Me.lTips.Name = "lTips"
        Me.lTips.Size = New System.Drawing.Size(927, 22)
        Me.lTips.TabIndex = 100
        Me.lTips.Text = "Tips"
        Me.lTips.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lProgress
        '
        Me.lProgress.AutoSize = True
        Me.lProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lProgress.Font = New System.Drawing.Font("Segoe UI", 24.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lProgress.ForeColor = System.Drawing.Color.Yellow
        Me.lProgress.Location = New System.Drawing.Point(337, 288)
        Me.lProgress.Name = "lProgress"
        Me.lProgress.Size = New System.Drawing.Size(271, 37)
        Me.lProgress.TabIndex = 135
        Me.lProgress.Text = "Testing, please wait..."
        Me.lProgress.Visible = False
        '
        'LogViewer
        '
        Me.AccessibleDescription = "log_viewer"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 608)
        Me.Controls.Add(Me.pc)
        Me.Controls.Add(Me.lProgress)
        Me.Controls.Add(Me.tbTips)
        Me.Controls.Add(Me.lTips)
        Me.Controls.Add(Me.pFC)
        Me.Controls.Add(Me.l3D)
        Me.Controls.Add(Me.lDetail)
        Me.Controls.Add(Me.lSum)
        Me.Controls.Add(Me.tlvD)
        Me.Controls.Add(Me.tlvS)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "LogViewer"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Log viewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.cmsD.ResumeLayout(False)
        Me.pc.ResumeLayout(False)
        Me.pc.PerformLayout()
        Me.pFC.ResumeLayout(False)
        Me.pFC.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chEmailFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents chStart As System.Windows.Forms.ColumnHeader
    Friend WithEvents chEnd As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSpent As System.Windows.Forms.ColumnHeader
    Friend WithEvents chRecs As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSucc As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFailure As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCancelled As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlvS As TSSFL.UIControl.TListView
    Friend WithEvents tlvD As TSSFL.UIControl.TListView
    Friend WithEvents chRec As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAcc As System.Windows.Forms.ColumnHeader
    Friend WithEvents chResult As System.Windows.Forms.ColumnHeader
    Friend WithEvents chReason As System.Windows.Forms.ColumnHeader
    Friend WithEvents pc As System.Drawing.PieChart.PieChartControl
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lFC As System.Windows.Forms.Label
    Friend WithEvents lSum As System.Windows.Forms.Label
    Friend WithEvents lDetail As System.Windows.Forms.Label
    Friend WithEvents l3D As System.Windows.Forms.Label
    Friend WithEvents pFC As System.Windows.Forms.Panel
    Friend WithEvents dtpT As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpF As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents il As System.Windows.Forms.ImageList
    Friend WithEvents cbExact As System.Windows.Forms.ComboBox
    Friend WithEvents cbEmails As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbSpecific As System.Windows.Forms.RadioButton
    Friend WithEvents rbExact As System.Windows.Forms.RadioButton
    Friend WithEvents tbTips As System.Windows.Forms.TextBox
    Friend WithEvents lTips As System.Windows.Forms.Label
    Friend WithEvents lProgress As System.Windows.Forms.Label
    Friend WithEvents chMethod As System.Windows.Forms.ColumnHeader
    Friend WithEvents chPlan As System.Windows.Forms.ColumnHeader
    Friend WithEvents chOBO As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsD As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiCopyFailure As System.Windows.Forms.ToolStripMenuItem
End Class
