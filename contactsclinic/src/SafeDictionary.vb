''' <summary>
''' A dictionary whose Add takes a key already present: the newer value replaces the older one.
''' </summary>
Public Class SafeDictionary(Of TKey, TValue)
    Private ReadOnly mItems As New Dictionary(Of TKey, TValue)

    Public Sub Add(ByVal key As TKey, ByVal value As TValue)
        mItems(key) = value
    End Sub

    Public Sub Clear()
        mItems.Clear()
    End Sub

    Public Function TryGetValue(ByVal key As TKey, ByRef value As TValue) As Boolean
        Return mItems.TryGetValue(key, value)
    End Function
End Class
