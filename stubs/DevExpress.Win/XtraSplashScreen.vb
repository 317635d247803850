' Stand-in for DevExpress XtraSplashScreen and XtraWaitForm (not served here): one modeless wait form at a time.
Imports System.ComponentModel

Namespace DevExpress.XtraSplashScreen
    Public Class SplashScreenManager
        Inherits Component
        Private _form As Form

        ' The manager of the open wait form, Nothing when none is open.
        Public Shared ReadOnly Property [Default] As SplashScreenManager

        ' No fading: the form is shown at once, centred on parentForm.
        Public Shared Sub ShowForm(ByVal parentForm As Form, ByVal formType As Type, ByVal useFadeIn As Boolean, ByVal useFadeOut As Boolean, ByVal throwExceptionIfAlreadyOpened As Boolean)
            If _Default IsNot Nothing AndAlso throwExceptionIfAlreadyOpened Then Throw New InvalidOperationException("Wait form already open.")
            If _Default IsNot Nothing Then Return
            Dim form = CType(Activator.CreateInstance(formType), Form)
            If parentForm IsNot Nothing Then
                form.StartPosition = FormStartPosition.Manual
                form.Location = New Point(parentForm.Left + (parentForm.Width - form.Width) \ 2, parentForm.Top + (parentForm.Height - form.Height) \ 2)
            End If
            form.Owner = parentForm
            ' Shown on the calling thread, not on a thread of its own as in DevExpress, so the
            ' form repaints only when Refresh is called, here and in the caption and description
            ' setters.
            form.Show()
            form.Refresh()
            _Default = New SplashScreenManager With {._form = form}
        End Sub

        Public Shared Sub CloseForm(ByVal throwExceptionIfAlreadyClosed As Boolean)
            If _Default Is Nothing AndAlso throwExceptionIfAlreadyClosed Then Throw New InvalidOperationException("No wait form open.")
            If _Default Is Nothing Then Return
            _Default._form.Close()
            _Default._form.Dispose()
            _Default = Nothing
        End Sub

        Public Sub SetWaitFormCaption(ByVal caption As String)
            CType(_form, XtraWaitForm.WaitForm).SetCaption(caption)
            _form.Refresh()
        End Sub

        Public Sub SetWaitFormDescription(ByVal description As String)
            CType(_form, XtraWaitForm.WaitForm).SetDescription(description)
            _form.Refresh()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraWaitForm
    ' A small fixed form with a caption and a description line.
    Public Class WaitForm
        Inherits XtraEditors.XtraForm
        Private ReadOnly captionLabel As New Label With {.Location = New Point(16, 14), .AutoSize = True, .Text = "Attendere"}
        Private ReadOnly descriptionLabel As New Label With {.Location = New Point(16, 40), .AutoSize = True, .Text = "Caricamento..."}

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedSingle
            ControlBox = False
            ShowInTaskbar = False
            ClientSize = New Size(260, 70)
            captionLabel.Font = New Font(Font, FontStyle.Bold)
            Controls.AddRange(New Control() {captionLabel, descriptionLabel})
        End Sub

        Public Overridable Sub SetCaption(ByVal caption As String)
            captionLabel.Text = caption
        End Sub

        Public Overridable Sub SetDescription(ByVal description As String)
            descriptionLabel.Text = description
        End Sub
    End Class
End Namespace
