Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs code that opens windows on a thread of its own and answers them as a user would: every message
''' box is read and closed, and every other window that opens is handed once to the test's answer.
''' </summary>
Friend NotInheritable Class Ui

    Friend Shared Function Run(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim answered As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim failure As Exception = Nothing
        Dim worker As New Thread(
            Sub()
                Using timer As New System.Windows.Forms.Timer() With {.Interval = 50}
                    AddHandler timer.Tick,
                        Sub()
                            For Each shown As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                If shown.GetType().Name = "MessageBoxForm" Then
                                    messages.Add(CStr(shown.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(shown)))
                                    shown.Close()
                                ElseIf answer IsNot Nothing AndAlso shown.Visible AndAlso answered.Add(shown) Then
                                    answer(shown)
                                End If
                            Next
                        End Sub
                    timer.Start()
                    Try
                        action()
                    Catch ex As Exception
                        failure = ex
                    End Try
                End Using
            End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        Assert.True(worker.Join(TimeSpan.FromMinutes(2)), "The windows did not close")
        If failure IsNot Nothing Then
            Throw New TargetInvocationException(failure)
        End If
        Return messages
    End Function

End Class

''' <summary>
''' Keeps the files and the SQL Server stand-in's databases of the tests in a folder of their own (the
''' registry and the logs go to the HOME that test.runsettings sets). The licence library is not copied
''' beside the tests: as in the program, it comes from the program's resources before anything needs it.
''' </summary>
Friend Module Sandbox

    Friend ReadOnly Folder As String = Prepare()

    Private Function Prepare() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "synoTro.Tests." & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("SYNOTRO_SQLSERVER_DIR", IO.Path.Combine(path, "sqlserver"))
        Directory.CreateDirectory(path)
        ' Mono's file dialog spins when the last folder that its config holds (an earlier clone's) is gone
        File.Delete(IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".mono", "mwf_config"))
        AssemblyLoader.LoadEmbeddedAssembly("dn_crypt.dll", "dn_crypt")
        Return path
    End Function

End Module
