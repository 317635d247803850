''' <summary>
''' Signature for handlers of state-change notifications, which receive the sender and an
''' ItemEventArgs.
''' </summary>
Public Delegate Sub StateChangedHandler(o As Object, e As ItemEventArgs)
