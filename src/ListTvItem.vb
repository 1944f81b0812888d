''' <summary>
''' Holds a TV name and URL, ordered by name ignoring case so lists of items can be sorted.
''' </summary>
Public Class ListTvItem
    Implements IComparable

    Public m_strTvName As String
    Public m_strUrl As String

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is ListTvItem Then
            Dim item As ListTvItem = CType(obj, ListTvItem)
            ' Case-insensitive comparison, so "abc" and "ABC" sort as equal.
            Return String.Compare(m_strTvName, item.m_strTvName, True)
        End If
        Throw New ArgumentException("object is not a RadioStation")
    End Function
End Class
