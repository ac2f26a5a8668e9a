Imports System.Net.Mail

''' <summary>
''' One recipient of a one-by-one job: its address, and the account, result and reason that the
''' sending thread records for the log.
''' </summary>
Public Class Receiver
    Public Addr As MailAddress
    Public Account As String = String.Empty
    Public Result As String = String.Empty
    Public Reason As String = String.Empty

    Public Sub New(addr As MailAddress)
        Me.Addr = addr
    End Sub
End Class
