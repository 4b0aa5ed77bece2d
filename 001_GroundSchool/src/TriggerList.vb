''' <summary>
''' Presents a list of integer IDs as a set of flags. Reading an ID tells whether it is in the list.
''' Setting True adds the ID only if it is absent, and setting False removes its first occurrence.
''' The caller's list is kept by reference, so changes show up in it. If the list passed in was
''' Nothing, a first True creates a new list that the caller does not see.
''' </summary>
Public Class TriggerList

    Private _list As List(Of Integer)

    Public Sub New(ByRef srcList As List(Of Integer))
        _list = srcList
    End Sub

    Default Public Property Item(ByVal itemID As Integer) As Boolean
        Get
            If _list Is Nothing Then
                Return False
            Else
                Dim idx As Integer
                idx = _list.IndexOf(itemID)
                If idx > -1 Then Return True
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If _list Is Nothing AndAlso value Then
                _list = New List(Of Integer)
                _list.Add(itemID)
            ElseIf _list IsNot Nothing Then
                Dim idx As Integer
                idx = _list.IndexOf(itemID)
                If idx > -1 Then
                    If Not value Then _list.RemoveAt(idx)
                Else
                    If value Then _list.Add(itemID)
                End If
            End If
        End Set
    End Property

End Class
