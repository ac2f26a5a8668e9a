' Stand-in for TSSFL.Net.Mail.TMailAddressCollection, the outside mail library's list of
' recipients (System.Net.Mail.MailAddress).
Imports System.Net.Mail

Namespace TSSFL.Net.Mail
    Public Class TMailAddressCollection
        Inherits System.Collections.ObjectModel.Collection(Of MailAddress)

        ''' <summary>
        ''' True when an entry has the same address, compared case-insensitively; the display name
        ''' does not count. The callers use it to drop a recipient met twice.
        ''' </summary>
        Public Shadows Function Contains(ByVal addr As MailAddress) As Boolean
            If addr Is Nothing Then Return False
            For Each a As MailAddress In Me
                If a IsNot Nothing AndAlso String.Equals(a.Address, addr.Address, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
