' Stand-in for TSSFL.Utility.General, the outside utility library's general helpers, including its
' licence-key check (which this stand-in never passes).
Imports System.Runtime.CompilerServices

Namespace TSSFL.Utility
    Public Module General
        ''' <summary>True when value equals one of values. Also callable as value.InStrings(...).</summary>
        <Extension()>
        Public Function InStrings(ByVal value As String, ByVal ParamArray values() As String) As Boolean
            If values Is Nothing Then Return False
            Return Array.IndexOf(values, value) >= 0
        End Function

        ''' <summary>
        ''' The licence-key check. This stand-in refuses every key: it returns False, leaves the free
        ''' licence ("F", no expiry, no owner) and says why in errDesc.
        ''' </summary>
        Public Function VerifyKey(ByVal key As String, ByVal product As String, ByRef company As String, ByRef user As String, ByRef email As String, ByRef licType As String, ByRef licExpire As String, ByRef errDesc As String) As Boolean
            company = String.Empty
            user = String.Empty
            email = String.Empty
            licType = "F"
            licExpire = String.Empty
            errDesc = "Licence keys are not accepted by this build; the free licence applies."
            Return False
        End Function
    End Module
End Namespace
