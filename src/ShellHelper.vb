' Static helpers that share no state. They map edition values to language resource names, pass
' percentage rounding through to DecimalMath, launch Explorer, and test folder write access by
' creating a throwaway file. Failures in the Explorer and file steps are swallowed rather than
' thrown, so callers learn of them only through return values or not at all.
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Public NotInheritable Class ShellHelper

    Friend Shared Function GetLanguageResourceName(ByVal [Type] As AppPaths.EditionKind) As String
        Dim retValue As String
        Select Case [Type]
            Case AppPaths.EditionKind.English
                retValue = "EnglishLocalSti"
            Case AppPaths.EditionKind.French
                retValue = "FrenchLocalSti"
            Case AppPaths.EditionKind.Spanish
                retValue = "SpanishLocalSti"
            Case AppPaths.EditionKind.Italian
                retValue = "ItalianLocalSti"
            Case AppPaths.EditionKind.Dutch
                retValue = "DutchLocalSti"
            Case AppPaths.EditionKind.German
                retValue = "GermanLocalSti"
            ' Any edition not listed above, including values outside the enum, falls back to the
            ' Italian resource.
            Case Else
                retValue = "ItalianLocalSti"
        End Select
        Return retValue
    End Function

    Friend Shared Function RemovePercentRounded(ByRef x As Decimal, ByVal SubValue As Decimal) As Decimal
        ' x is ByRef and passed on unchanged, so any change DecimalMath makes to it reaches the
        ' caller.
        Return DecimalMath.RemovePercentRounded(x, SubValue)
    End Function

    Friend Shared Function AddPercentRounded(ByRef x As Decimal, ByVal AddValue As Decimal) As Decimal
        Return DecimalMath.AddPercentRounded(x, AddValue)
    End Function

    Friend Shared Function CreateRegex() As System.Text.RegularExpressions.Regex
        ' Each call builds and compiles a new Regex, so callers that match repeatedly should keep
        ' the returned instance rather than call this again.
        Return New Regex(cls.MainRegEx, RegexOptions.Compiled)
    End Function

    Friend Shared Sub OpenPath(ByVal PathFileSti As String, ByVal DoProcess As Boolean)
        ' Any exception from launching Explorer is caught and dropped, and the caller gets no
        ' signal that the path did not open.
        Try
            ' When True, Explorer opens the path itself. When False, Explorer opens the file's
            ' parent folder with the file selected (/select).
            If DoProcess Then
                Shell("explorer " + PathFileSti, AppWinStyle.NormalFocus)
            Else
                Process.Start("explorer.exe", "/select," + PathFileSti)
            End If
        Catch
        End Try
    End Sub

    Friend Shared Function CanWriteToFolder(ByVal StiPath As String) As Boolean
        ' A GUID file name makes a clash with an existing file unlikely, so the probe does not
        ' overwrite anything already in the folder.
        Dim rnd As String = Guid.NewGuid().ToString()
        Dim _PathFileTest = IO.Path.Combine(StiPath, rnd)
        Try
            ' Creating the file is the real permission test. Any exception here, such as a missing
            ' folder or denied access, reaches the outer Catch and returns False.
            Using sw As StreamWriter = New StreamWriter(_PathFileTest, False)
                sw.WriteLine("Negozio Facile Test.")
                sw.Flush()
                sw.Close()
            End Using
            Try
                ' A failed delete is ignored and the result stays True because the write
                ' succeeded, so the test file may be left behind.
                My.Computer.FileSystem.DeleteFile(_PathFileTest, UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently)
            Catch
            End Try
            Return True
        Catch
            Return False
        End Try
    End Function

End Class
