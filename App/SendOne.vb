''' <summary>
''' Sends one message through a caller-supplied SMTP object and mirrors its events onto one list
''' row. Send must run first, since it stores the SMTP (hooking its events) and the row. Progress
''' writes subitem 5 only while subitem 6 is empty. Errors write subitem 7 unless subitem 6 shows
''' the localized success text.
''' </summary>
Public Class SendOne
    Private WithEvents _smtp As TSSFL.Net.Mail.SMTP
    Private _l As ListViewItem
    Private Sub SMTP_ErrorOccurred(desc As String) Handles _smtp.ErrorOccurred
        On Error Resume Next
        If _l.SubItems(6).Text <> SelfService.GetLangText("succ") Then
            _l.SubItems(7).Text = desc
        End If

    End Sub
    Private Sub _smtp_Progress(ByVal id As Integer, ByVal desc As String) Handles _smtp.Progress
        On Error Resume Next
        If TypeOf _l Is ListViewItem Then
            If _l.SubItems(6).Text.Length < 1 Then
                _l.SubItems(5).Text = desc
            End If
        End If
    End Sub
    Function [Send](ByRef smt As TSSFL.Net.Mail.SMTP, ByRef tmm As TSSFL.Net.Mail.TMailMessage, ByRef l As ListViewItem) As Boolean

        On Error Resume Next
        _smtp = smt
        _l = l
        Return _smtp.SendMsgOnly(tmm)

    End Function
End Class
