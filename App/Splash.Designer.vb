<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Splash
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
        pbSplash = New PictureBox()
        CType(pbSplash, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' pbSplash
        ' 
        pbSplash.Image = My.Resources.Resources.splash
        pbSplash.Location = New Point(0, 0)
        pbSplash.Name = "pbSplash"
        pbSplash.Size = New Size(466, 227)
        pbSplash.SizeMode = PictureBoxSizeMode.AutoSize
        pbSplash.TabIndex = 0
        pbSplash.TabStop = False
        ' 
        ' Splash
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(470, 230)
        ControlBox = False
        Controls.Add(pbSplash)
        Font = New Font("Segoe UI", 11.9F, FontStyle.Regular, GraphicsUnit.Pixel)
        FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
        MinimizeBox = False
        Name = "Splash"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        CType(pbSplash, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents pbSplash As PictureBox
End Class
