' Holds DrawingItem objects in a Visual Basic Collection, letting callers create a new item or add
' an existing one, optionally under a string key, then read, count or remove members by 1-based
' position.
Namespace CarLine
Public Class DrawingItems
    Private mCol As Collection

    Public Sub New()
        mCol = New Collection()
    End Sub

    Public Function Add(Optional ByVal sKey As String = "") As Object
        Dim objNewMember As New DrawingItem()
        ' An empty key adds the item without a key; a duplicate key makes Collection.Add throw.
        If Len(sKey) = 0 Then
            mCol.Add(objNewMember)
        Else
            mCol.Add(objNewMember, sKey)
        End If

        Add = objNewMember
        objNewMember = Nothing
    End Function

    Public Sub Add(ByVal newMember As Object, Optional ByVal sKey As String = "0")
        ' Any one-character key, including the default "0", adds the member without a key.
        If Len(sKey) = 1 Then
            mCol.Add(newMember)
        Else
            mCol.Add(newMember, sKey)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Integer) As Object
        Get
            Item = mCol(vntIndexKey)
        End Get
    End Property

    Public ReadOnly Property Count() As Object
        Get
            Count = mCol.Count
        End Get
    End Property

    Public Sub Remove(ByVal vntIndexKey As Integer)
        mCol.Remove(vntIndexKey)
    End Sub
End Class
End Namespace
