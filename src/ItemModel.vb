''' <summary>
''' The item that an ItemEventArgs carries.
''' </summary>
Public Class ItemModel
End Class
