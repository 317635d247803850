''' <summary>
''' Typed sequences are layered over untyped cursors: a sequence's enumerator is an ICursor that can
''' also be closed and that returns T.
''' </summary>
Friend Interface IItemSequence(Of T)
    Inherits ICursorSource
    Function GetEnumerator() As IItemCursor(Of T)
End Interface

Friend Interface IItemCursor(Of T)
    Inherits ICursor, IClosable
    ''' <summary>
    ''' Shadows hides ICursor's Object-returning Current behind this typed version.
    ''' </summary>
    Shadows Function Current() As T
End Interface

Friend Interface IClosable
    Sub Close()
End Interface

Friend Interface ICursorSource
    Function GetCursor() As ICursor
End Interface

Friend Interface ICursor
    Function MoveNext() As Boolean
    Sub Reset()
    Function Current() As Object
End Interface
