' Sends one message through the caller's SMTP object; errors it raises become the receiver's
' reason unless its result already matches the success text.
Imports TSSFL.Net.Mail

Public Class SendOne
    Dim WithEvents _smtp As SMTP
    Dim _r As Receiver

    Private Sub SMTP_ErrorOccurred(desc As String) Handles _smtp.ErrorOccurred
        On Error Resume Next
        If _r.Result <> GetLangText("succ") Then _r.Reason = desc
    End Sub

    Public Function Send(ByRef smt As SMTP, ByRef tmm As TMailMessage, ByRef r As Receiver) As Boolean
        On Error Resume Next
        _smtp = smt
        ' Set before sending, since the error handler writes to it.
        _r = r
        Return _smtp.SendMsgOnly(tmm)
    End Function

End Class
