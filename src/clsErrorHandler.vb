Imports System.IO
Imports DevExpress.XtraEditors

''' <summary>
''' Writes an error, with its source, description and log text, to the log file in the application data
''' folder, and shows it when asked.
''' </summary>
Friend NotInheritable Class clsErrorHandler

    Private ReadOnly _source As String
    Private ReadOnly _exception As Exception
    Private ReadOnly _description As String

    Friend Property Log As String

    Friend Sub New(ByVal source As String, ByVal ex As Exception)
        Me.New(source, ex, String.Empty)
    End Sub

    Friend Sub New(ByVal source As String, ByVal ex As Exception, ByVal description As String)
        _source = source
        _exception = ex
        _description = description
    End Sub

    Friend Function handleError() As String
        Return handleError(True)
    End Function

    ''' <summary>
    ''' Writes the error to the log and returns its text; the text is also shown when showMessage is True.
    ''' </summary>
    Friend Function handleError(ByVal showMessage As Boolean) As String
        Dim text As String = WriteLog()
        If showMessage Then
            XtraMessageBox.Show(text, "Errore - " & _source, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return text
    End Function

    Friend Sub handleErrorSilently()
        WriteLog()
    End Sub

    Private Function WriteLog() As String
        Dim text As String = String.Format("Origine: {0}{1}Descrizione: {2}{1}Log: {3}{1}{4}", _source, vbCrLf, _description, Log, _exception)
        Dim folder As String = AppPaths.GetApplicationDataFolder()
        Directory.CreateDirectory(folder)
        File.AppendAllText(Path.Combine(folder, "errori.log"), Now.ToString() & vbCrLf & text & vbCrLf & vbCrLf)
        Return text
    End Function

End Class
