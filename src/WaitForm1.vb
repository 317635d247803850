''' <summary>
''' The wait form shown during the import, with the caption and description that the main menu sets.
''' </summary>
Public Class WaitForm1
    Inherits DevExpress.XtraWaitForm.WaitForm
End Class
