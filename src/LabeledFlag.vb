''' <summary>
''' Holds a string label and a Boolean flag, each behind a get/set pair. The constructor stores the
''' label and starts the flag at False.
''' </summary>
Public NotInheritable Class LabeledFlag
    ''' <summary>
    ''' Backs GetFlag and SetFlag, and only SetFlag changes it after construction.
    ''' </summary>
    Private IsHaspRemove As Boolean
    Private SN_Old As String
    Public Sub New(SN_Old As String)
        Me.SN_Old = SN_Old
        IsHaspRemove = False
    End Sub
    Public Function GetLabel() As String
        Return SN_Old
    End Function
    Public Sub SetLabel(SN_Old As String)
        Me.SN_Old = SN_Old
    End Sub
    Public Function GetFlag() As Boolean
        Return IsHaspRemove
    End Function
    Public Sub SetFlag(IsHaspRemove As Boolean)
        Me.IsHaspRemove = IsHaspRemove
    End Sub
End Class
