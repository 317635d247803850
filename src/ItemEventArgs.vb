''' <summary>
''' Event data that carries a single ItemModel, stored by SetItem and returned by GetItem; it is
''' Nothing until set.
''' </summary>
Public NotInheritable Class ItemEventArgs
    Inherits EventArgs

    Private m_Item As ItemModel

    Public Function GetItem() As ItemModel
        Return m_Item
    End Function

    Public Sub SetItem(ByVal item As ItemModel)
        m_Item = item
    End Sub
End Class
