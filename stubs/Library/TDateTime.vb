' Stand-in for TSSFL.Utility.TDateTime, the outside utility library's date helpers: English day and
' month names for a Date header ("Tue, 15 Dec 2026 10:00:00").
Namespace TSSFL.Utility
    Public Module TDateTime
        ''' <summary>1 = "Sun" ... 7 = "Sat", as Weekday() numbers them.</summary>
        Public Function GetEnglishWeekdayName(ByVal day As Integer) As String
            Return {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"}(day - 1)
        End Function

        ''' <summary>1 = "Jan" ... 12 = "Dec".</summary>
        Public Function GetEnglishMonthName(ByVal month As Integer) As String
            Return {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}(month - 1)
        End Function
    End Module
End Namespace
