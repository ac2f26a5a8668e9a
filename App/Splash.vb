''' <summary>
''' Splash window that resizes to its picture box and, when shown, sits 0.382 of the way across the
''' primary working area's free space. Its constructor records the startup path and fills an empty
''' language setting from lang.ini. It then loads that language's XML into xdL and xeL, skipping
''' errors.
''' </summary>
Public Class Splash
    Private Sub Me_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        On Error Resume Next
        Me.Size = pbSplash.Size

    End Sub
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) * 0.382
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) * 0.382
    End Sub
    Public Sub New()
        On Error Resume Next
        InitializeComponent()
        startPath = Application.StartupPath
        If My.Settings.lang.Length < 1 Then
            My.Settings.lang = TSSFL.Utility.TFile.ReadIni(startPath & "\lang.ini", "Language", "lang")
            My.Settings.Save()
        End If
        xdL.Load(startPath & "\langs\" & My.Settings.lang & ".xml")
        xeL = xdL("LANG_TEXT")
    End Sub
End Class
