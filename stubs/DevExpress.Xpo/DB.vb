' Stand-in for DevExpress XPO's connection providers (not served here), with plain stand-ins for the two
' database engines that cannot run here: each database is a SQLite file (Mono.Data.Sqlite).
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace DevExpress.Xpo.DB

    Public Enum AutoCreateOption
        None
        DatabaseAndSchema
    End Enum

    Public NotInheritable Class DBTable
        Public ReadOnly Name As String

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public NotInheritable Class DBColumn
        Public ReadOnly Name As String

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    ''' <summary>
    ''' A database kept as a SQLite file. None never creates anything: a missing file or table fails.
    ''' DatabaseAndSchema creates the missing file, and a class's missing table when the class is first used.
    ''' </summary>
    Public MustInherit Class ConnectionProviderSql
        Implements IDisposable

        Private ReadOnly _connection As SqliteConnection
        Private ReadOnly _autoCreate As AutoCreateOption
        Private ReadOnly _tables As New HashSet(Of Type)

        Protected Sub New(ByVal fileName As String, ByVal autoCreate As AutoCreateOption)
            If Not File.Exists(fileName) Then
                If autoCreate = AutoCreateOption.None Then Throw New FileNotFoundException("Database not found", fileName)
                Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(fileName)))
            End If
            _autoCreate = autoCreate
            _connection = New SqliteConnection(New SqliteConnectionStringBuilder() With {.DataSource = fileName}.ConnectionString)
            _connection.Open()
        End Sub

        Protected Overridable Function GetSqlCreateColumnTypeForDecimal(ByVal table As DBTable, ByVal column As DBColumn) As String
            Return "NUMERIC"
        End Function

        Private Function Execute(ByVal sql As String, ParamArray values As Object()) As Integer
            Using command As SqliteCommand = _connection.CreateCommand()
                command.CommandText = sql
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.Add(New SqliteParameter("@p" & i, values(i)))
                Next
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Runs the SQL as given; a table it drops is created again at its next use.
        ''' </summary>
        Friend Function ExecuteNonQuery(ByVal sql As String) As Integer
            _tables.Clear()
            Return Execute(sql)
        End Function

        Friend Sub EnsureTable(ByVal info As XPClassInfo)
            If _autoCreate = AutoCreateOption.None OrElse _tables.Contains(info.ClassType) Then Return
            Dim table As New DBTable(info.TableName)
            Dim columns As New List(Of String)
            For Each member As XPMemberInfo In info.PersistentProperties
                Dim columnType As String = "TEXT"
                If member.ReferenceType Is Nothing Then
                    Select Case Type.GetTypeCode(member.MemberType)
                        Case TypeCode.Decimal
                            columnType = GetSqlCreateColumnTypeForDecimal(table, New DBColumn(member.Name))
                        Case TypeCode.Boolean, TypeCode.Int32
                            columnType = "INTEGER"
                    End Select
                End If
                columns.Add(String.Format("""{0}"" {1}{2}", member.Name, columnType, If(member Is info.KeyProperty, " PRIMARY KEY", "")))
            Next
            Execute(String.Format("CREATE TABLE IF NOT EXISTS ""{0}"" ({1})", table.Name, String.Join(", ", columns)))
            _tables.Add(info.ClassType)
        End Sub

        Private Shared Function ColumnList(ByVal info As XPClassInfo) As String
            Return String.Join(", ", info.PersistentProperties.Select(Function(m) """" & m.Name & """"))
        End Function

        ''' <summary>
        ''' The rows of the class's table (only the one with that key, when a key is given), as stored.
        ''' </summary>
        Friend Function SelectRows(ByVal info As XPClassInfo, ByVal key As Object) As List(Of Object())
            EnsureTable(info)
            Dim rows As New List(Of Object())
            Using command As SqliteCommand = _connection.CreateCommand()
                command.CommandText = String.Format("SELECT {0} FROM ""{1}""", ColumnList(info), info.TableName)
                If key IsNot Nothing Then
                    command.CommandText &= String.Format(" WHERE ""{0}"" = @key", info.KeyProperty.Name)
                    command.Parameters.Add(New SqliteParameter("@key", XPMemberInfo.ToDb(key)))
                End If
                Using reader As SqliteDataReader = command.ExecuteReader()
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        rows.Add(row)
                    End While
                End Using
            End Using
            Return rows
        End Function

        ''' <summary>
        ''' Inserts the new objects and replaces the stored ones, in one transaction: a new object whose key
        ''' the table already holds fails the whole write.
        ''' </summary>
        Friend Sub Write(ByVal objects As IEnumerable(Of XPBaseObject), ByVal isStored As Func(Of XPBaseObject, Boolean))
            Using transaction As SqliteTransaction = _connection.BeginTransaction()
                For Each obj As XPBaseObject In objects
                    Dim info As XPClassInfo = XPClassInfo.GetInfo(obj.GetType())
                    EnsureTable(info)
                    Dim names As IEnumerable(Of String) = info.PersistentProperties.Select(Function(m, i) "@p" & i)
                    Execute(String.Format("{0} INTO ""{1}"" ({2}) VALUES ({3})", If(isStored(obj), "INSERT OR REPLACE", "INSERT"), info.TableName, ColumnList(info), String.Join(", ", names)),
                            info.PersistentProperties.Select(Function(m) XPMemberInfo.ToDb(m.GetValue(obj))).ToArray())
                Next
                transaction.Commit()
            End Using
        End Sub

        Friend Sub CreateObjectTypeRecords()
            Execute("CREATE TABLE IF NOT EXISTS XPObjectType (OID INTEGER PRIMARY KEY, TypeName TEXT UNIQUE, AssemblyName TEXT)")
            For Each classType As Type In _tables
                Execute("INSERT OR IGNORE INTO XPObjectType (TypeName, AssemblyName) VALUES (@p0, @p1)", classType.FullName, classType.Assembly.GetName().Name)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _connection.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Stand-in for the Jet engine behind .mdb files: the file at the connection string's data source is a
    ''' SQLite database holding the same tables. User and password are not checked.
    ''' </summary>
    Public Class AccessConnectionProvider
        Inherits ConnectionProviderSql

        Public Sub New(ByVal connectionString As String, ByVal autoCreate As AutoCreateOption)
            MyBase.New(CStr(New DbConnectionStringBuilder() With {.ConnectionString = connectionString}("Data Source")), autoCreate)
        End Sub

        Public Shared Function GetConnectionString(ByVal database As String, ByVal userId As String, ByVal password As String) As String
            Dim builder As New DbConnectionStringBuilder()
            builder("XpoProvider") = "MSAccess"
            builder("Data Source") = database
            builder("User Id") = userId
            builder("Password") = password
            Return builder.ConnectionString
        End Function

        Public Shared Function GetConnectionString(ByVal database As String) As String
            Return GetConnectionString(database, "Admin", String.Empty)
        End Function
    End Class

    ''' <summary>
    ''' Stand-in for SQL Server: the database that the connection's string names (Data Source and Initial
    ''' Catalog) is the SQLite file "server_catalog.sqlite" in the folder named by the environment variable
    ''' SYNOTRO_SQLSERVER_DIR (else a folder in the temp folder). The connection is not opened, and the
    ''' credentials are not checked.
    ''' </summary>
    Public Class MSSqlConnectionProvider
        Inherits ConnectionProviderSql

        Public Sub New(ByVal connection As IDbConnection, ByVal autoCreate As AutoCreateOption)
            MyBase.New(GetDatabaseFile(connection.ConnectionString), autoCreate)
        End Sub

        Private Shared Function GetDatabaseFile(ByVal connectionString As String) As String
            Dim builder As New SqlConnectionStringBuilder(connectionString)
            Dim folder As String = Environment.GetEnvironmentVariable("SYNOTRO_SQLSERVER_DIR")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "synoTro-sqlserver")
            Return Path.Combine(folder, Regex.Replace(builder.DataSource & "_" & builder.InitialCatalog, "[^\w.-]", "_") & ".sqlite")
        End Function
    End Class

End Namespace
