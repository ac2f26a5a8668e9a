' Stand-in for TSSFL.UIControl (TListView and ListViewItemComparer), the outside library's list
' view control and its column sorter.
Namespace TSSFL.UIControl
    Public Class TListView
        Inherits ListView
    End Class

    ''' <summary>
    ''' Sorts list items by the text of one column. Sub-items whose Tag is "BYNUM" followed by a
    ''' number sort by that number.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer

        Private ReadOnly _column As Integer
        Private ReadOnly _order As SortOrder

        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
            _column = column
            _order = order
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim a As ListViewItem.ListViewSubItem = SubItemOf(x)
            Dim b As ListViewItem.ListViewSubItem = SubItemOf(y)
            Dim na, nb As Double
            Dim result As Integer
            If ByNum(a, na) AndAlso ByNum(b, nb) Then
                result = na.CompareTo(nb)
            Else
                result = String.Compare(If(a Is Nothing, "", a.Text), If(b Is Nothing, "", b.Text))
            End If
            Return If(_order = SortOrder.Descending, -result, result)
        End Function

        Private Function SubItemOf(ByVal item As Object) As ListViewItem.ListViewSubItem
            Dim lvi As ListViewItem = TryCast(item, ListViewItem)
            If lvi Is Nothing OrElse _column < 0 OrElse _column >= lvi.SubItems.Count Then Return Nothing
            Return lvi.SubItems(_column)
        End Function

        Private Shared Function ByNum(ByVal si As ListViewItem.ListViewSubItem, ByRef n As Double) As Boolean
            If si Is Nothing OrElse si.Tag Is Nothing Then Return False
            Dim t As String = si.Tag.ToString
            If Not t.StartsWith("BYNUM") Then Return False
            t = t.Substring(5)
            Return Double.TryParse(t, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, n) OrElse
                   Double.TryParse(t, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, n)
        End Function
    End Class
End Namespace
