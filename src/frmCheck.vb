''' <summary>
''' The window of the hidden CheckButton. Nothing says what it checks, so it is a plain form.
''' </summary>
Public Class frmCheck
    Inherits DevExpress.XtraEditors.XtraForm
End Class
