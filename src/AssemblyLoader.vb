Imports System.Reflection

''' <summary>
''' Loads an assembly embedded in this program and hands it to the runtime when it asks for it by name.
''' </summary>
Friend NotInheritable Class AssemblyLoader

    Private Shared ReadOnly _loaded As New Dictionary(Of String, Assembly)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Each assembly is read from its resource once; later calls do nothing.
    ''' </summary>
    Friend Shared Sub LoadEmbeddedAssembly(ByVal resourceName As String, ByVal assemblyName As String)
        SyncLock _loaded
            If _loaded.ContainsKey(assemblyName) Then
                Return
            End If
            If _loaded.Count = 0 Then
                AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAssembly
            End If
            Using stream As IO.Stream = GetType(AssemblyLoader).Assembly.GetManifestResourceStream(resourceName)
                Dim data(CInt(stream.Length) - 1) As Byte
                stream.Read(data, 0, data.Length)
                _loaded(assemblyName) = Assembly.Load(data)
            End Using
        End SyncLock
    End Sub

    Private Shared Function ResolveAssembly(ByVal sender As Object, ByVal e As ResolveEventArgs) As Assembly
        Dim found As Assembly = Nothing
        SyncLock _loaded
            _loaded.TryGetValue(New AssemblyName(e.Name).Name, found)
        End SyncLock
        Return found
    End Function

End Class
