''' <summary>
''' Keeps key/value pairs as strings in insertion order and searches them one by one. Put always
''' appends, so a repeated key is stored twice. ContainsKey, GetValue and Remove compare the trimmed
''' stored key with Key and act only on the first match, and GetValue returns "" when none matches.
''' Remove leaves the loop right after removing, so the list is not enumerated after it changes.
''' Keys and Values build new lists in stored order, with keys untrimmed, and the At methods read by
''' position.
''' </summary>
Public Class clsMap
    Private Class Item
        Public key As String
        Public Value As String
    End Class
    Private map As New List(Of Object)
    Public Sub Clear()
        map.Clear()
    End Sub
    Public Function ContainsKey(ByVal Key As Object) As Boolean
        For Each i As Item In map
            If i.key.Trim = Key Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function GetValue(ByVal Key As Object) As Object
        For Each i As Item In map
            If i.key.Trim = Key Then
                Return i.Value
            End If
        Next
        Return ""
    End Function
    Public Function GetKeyAt(ByVal Index As Integer) As Object
        Return DirectCast(map(Index), Item).key
    End Function
    Public Function GetValueAt(ByVal Index As Integer) As Object
        Return DirectCast(map(Index), Item).Value
    End Function
    Public Function Keys() As List(Of Object)
        Dim li As New List(Of Object)
        For Each i As Item In map
            li.Add(i.key)
        Next
        Return li
    End Function
    Public Sub Remove(ByVal Key As Object)
        For Each i As Item In map
            If i.key.Trim = Key Then
                map.Remove(i)
                Exit For
            End If
        Next
    End Sub
    ReadOnly Property Size() As Integer
        Get
            Return map.Count
        End Get
    End Property

    Public Function Values() As List(Of Object)
        Dim li As New List(Of Object)
        For Each i As Item In map
            li.Add(i.Value)
        Next
        Return li
    End Function
    Public Sub Put(ByVal Key As Object, ByVal Value As Object)
        Dim i As New Item
        i.key = Key
        i.Value = Value
        map.Add(i)
    End Sub
End Class
