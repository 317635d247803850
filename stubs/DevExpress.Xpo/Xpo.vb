' Stand-in for DevExpress XPO (not served here): the ORM members that synoTro calls, doing their work
' on SQLite through the providers of DB.vb. A persistent class is a table of its name, each persistent
' member a column, a reference the referenced object's key.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection

Namespace DevExpress.Xpo

    ''' <summary>
    ''' Marks the key member of a persistent class.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public NotInheritable Class KeyAttribute
        Inherits Attribute
    End Class

    ''' <summary>
    ''' Base of the persistent classes: an object belongs to the session that created or loaded it.
    ''' </summary>
    Public MustInherit Class XPBaseObject
        Private ReadOnly _session As Session

        Protected Sub New(ByVal session As Session)
            _session = session
            session.OnObjectCreated(Me)
        End Sub

        Public Sub Save()
            _session.Save(Me)
        End Sub
    End Class

    ''' <summary>
    ''' The persistent members of a class: its public read-write properties declared outside this library.
    ''' </summary>
    Public NotInheritable Class XPClassInfo
        Private Shared ReadOnly _infos As New Dictionary(Of Type, XPClassInfo)
        Public ReadOnly ClassType As Type
        Public ReadOnly PersistentProperties As New List(Of XPMemberInfo)
        Public ReadOnly KeyProperty As XPMemberInfo

        Private Sub New(ByVal classType As Type)
            Me.ClassType = classType
            For Each p As PropertyInfo In classType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If p.CanRead AndAlso p.CanWrite AndAlso p.DeclaringType.Assembly IsNot GetType(XPClassInfo).Assembly Then
                    PersistentProperties.Add(New XPMemberInfo(p))
                    If p.IsDefined(GetType(KeyAttribute), True) Then KeyProperty = PersistentProperties.Last()
                End If
            Next
        End Sub

        Public ReadOnly Property TableName As String
            Get
                Return ClassType.Name
            End Get
        End Property

        Friend Shared Function GetInfo(ByVal classType As Type) As XPClassInfo
            SyncLock _infos
                If Not _infos.ContainsKey(classType) Then _infos(classType) = New XPClassInfo(classType)
                Return _infos(classType)
            End SyncLock
        End Function
    End Class

    Public NotInheritable Class XPMemberInfo
        Private ReadOnly _property As PropertyInfo

        Friend Sub New(ByVal p As PropertyInfo)
            _property = p
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _property.Name
            End Get
        End Property

        Public ReadOnly Property MemberType As Type
            Get
                Return _property.PropertyType
            End Get
        End Property

        ''' <summary>
        ''' The referenced persistent class, or Nothing for a plain value.
        ''' </summary>
        Public ReadOnly Property ReferenceType As XPClassInfo
            Get
                Return If(MemberType.IsSubclassOf(GetType(XPBaseObject)), XPClassInfo.GetInfo(MemberType), Nothing)
            End Get
        End Property

        Public Function GetValue(ByVal obj As Object) As Object
            Return _property.GetValue(obj, Nothing)
        End Function

        Public Sub SetValue(ByVal obj As Object, ByVal value As Object)
            _property.SetValue(obj, value, Nothing)
        End Sub

        ''' <summary>
        ''' The value as stored: a reference as its key, Guid and Date as invariant text.
        ''' </summary>
        Friend Shared Function ToDb(ByVal value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is XPBaseObject Then Return ToDb(XPClassInfo.GetInfo(value.GetType()).KeyProperty.GetValue(value))
            If TypeOf value Is Guid Then Return value.ToString()
            If TypeOf value Is Date Then Return CDate(value).ToString("o", CultureInfo.InvariantCulture)
            If TypeOf value Is Decimal Then Return CDbl(value)
            If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
            Return value
        End Function

        Friend Shared Function FromDb(ByVal value As Object, ByVal type As Type) As Object
            If type Is GetType(Guid) AndAlso TypeOf value Is String Then Return New Guid(CStr(value))
            If type Is GetType(Date) AndAlso TypeOf value Is String Then Return Date.Parse(CStr(value), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
            Return Convert.ChangeType(value, type, CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Interface IDataLayer
        Inherits IDisposable
        ReadOnly Property ConnectionProvider As DB.ConnectionProviderSql
    End Interface

    Public Class SimpleDataLayer
        Implements IDataLayer

        Private ReadOnly _provider As DB.ConnectionProviderSql

        Public Sub New(ByVal provider As DB.ConnectionProviderSql)
            _provider = provider
        End Sub

        Public ReadOnly Property ConnectionProvider As DB.ConnectionProviderSql Implements IDataLayer.ConnectionProvider
            Get
                Return _provider
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            _provider.Dispose()
        End Sub
    End Class

    Public NotInheritable Class XpoDefault
        Public Shared Property Session As Session

        ''' <summary>
        ''' Serves the Access connection strings of DB.AccessConnectionProvider.
        ''' </summary>
        Public Shared Function GetDataLayer(ByVal connectionString As String, ByVal autoCreateOption As DB.AutoCreateOption) As IDataLayer
            ' This stub always builds an Access provider, whereas XPO picks the provider named by
            ' the connection string's XpoProvider part.
            Return New SimpleDataLayer(New DB.AccessConnectionProvider(connectionString, autoCreateOption))
        End Function
    End Class

    ''' <summary>
    ''' Loads objects once each (an identity map by class and key) and writes them at Save.
    ''' </summary>
    Public Class Session
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _layer As IDataLayer
        Private ReadOnly _objects As New Dictionary(Of String, XPBaseObject)
        Private ReadOnly _stored As New HashSet(Of XPBaseObject)
        Private _loading As Boolean

        ''' <summary>
        ''' Unlike XPO, where a session built this way falls back to the default data layer, this
        ''' one keeps no layer, so its first call that reaches Provider fails with a
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub New(ByVal layer As IDataLayer)
            _layer = layer
        End Sub

        Friend ReadOnly Property Provider As DB.ConnectionProviderSql
            Get
                Return _layer.ConnectionProvider
            End Get
        End Property

        Public Function GetClassInfo(ByVal classType As Type) As XPClassInfo
            Return XPClassInfo.GetInfo(classType)
        End Function

        Public Function ExecuteNonQuery(ByVal sql As String) As Integer
            Return Provider.ExecuteNonQuery(sql)
        End Function

        Public Function GetObjectByKey(Of T)(ByVal key As Object) As T
            Return DirectCast(GetObjectByKey(GetType(T), key), T)
        End Function

        ''' <summary>
        ''' The loaded or saved object with that key, else the stored one, else Nothing.
        ''' </summary>
        Public Function GetObjectByKey(ByVal classType As Type, ByVal key As Object) As Object
            Dim found As XPBaseObject = Nothing
            If _objects.TryGetValue(MapKey(classType, key), found) Then Return found
            Dim info As XPClassInfo = GetClassInfo(classType)
            Dim rows As List(Of Object()) = Provider.SelectRows(info, key)
            Return If(rows.Count = 0, Nothing, Load(info, rows(0)))
        End Function

        Friend Function LoadAll(ByVal classType As Type) As List(Of XPBaseObject)
            Dim info As XPClassInfo = GetClassInfo(classType)
            Return Provider.SelectRows(info, Nothing).Select(Function(row) Load(info, row)).ToList()
        End Function

        Private Function Load(ByVal info As XPClassInfo, ByVal row As Object()) As XPBaseObject
            Dim key As Object = XPMemberInfo.FromDb(row(info.PersistentProperties.IndexOf(info.KeyProperty)), info.KeyProperty.MemberType)
            Dim obj As XPBaseObject = Nothing
            If _objects.TryGetValue(MapKey(info.ClassType, key), obj) Then Return obj
            _loading = True
            Try
                obj = CType(Activator.CreateInstance(info.ClassType, Me), XPBaseObject)
            Finally
                _loading = False
            End Try
            Remember(obj, key)
            For i As Integer = 0 To row.Length - 1
                Dim member As XPMemberInfo = info.PersistentProperties(i)
                If row(i) Is DBNull.Value Then Continue For
                If member.ReferenceType IsNot Nothing Then
                    member.SetValue(obj, GetObjectByKey(member.MemberType, XPMemberInfo.FromDb(row(i), member.ReferenceType.KeyProperty.MemberType)))
                Else
                    member.SetValue(obj, XPMemberInfo.FromDb(row(i), member.MemberType))
                End If
            Next
            Return obj
        End Function

        Private Shared Function MapKey(ByVal classType As Type, ByVal key As Object) As String
            Return classType.FullName & "|" & key.ToString()
        End Function

        Private Sub Remember(ByVal obj As XPBaseObject, ByVal key As Object)
            _objects(MapKey(obj.GetType(), key)) = obj
            _stored.Add(obj)
        End Sub

        Friend Sub Remember(ByVal objects As IEnumerable(Of XPBaseObject))
            For Each obj As XPBaseObject In objects
                Remember(obj, XPClassInfo.GetInfo(obj.GetType()).KeyProperty.GetValue(obj))
            Next
        End Sub

        Friend Overridable Sub OnObjectCreated(ByVal obj As XPBaseObject)
        End Sub

        Friend Function IsLoading() As Boolean
            Return _loading
        End Function

        ''' <summary>
        ''' Whether the object was loaded from the database or written to it: a new one is inserted.
        ''' </summary>
        Friend Function IsStored(ByVal obj As XPBaseObject) As Boolean
            Return _stored.Contains(obj)
        End Function

        ''' <summary>
        ''' A Session writes the object at once.
        ''' </summary>
        Friend Overridable Sub Save(ByVal obj As XPBaseObject)
            Provider.Write({obj}, AddressOf IsStored)
            Remember({obj})
        End Sub

        Public Sub UpdateSchema(ByVal assembly As Assembly)
            UpdateSchema(assembly.GetTypes().Where(Function(t) t.IsSubclassOf(GetType(XPBaseObject)) AndAlso Not t.IsAbstract).ToArray())
        End Sub

        Public Sub UpdateSchema(ParamArray types As Type())
            For Each t As Type In types
                Provider.EnsureTable(GetClassInfo(t))
            Next
        End Sub

        ''' <summary>
        ''' Records every persistent class that this database holds in XPObjectType.
        ''' </summary>
        Public Sub CreateObjectTypeRecords()
            Provider.CreateObjectTypeRecords()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Keeps the objects created or saved in it, and writes them all at CommitChanges in one transaction.
    ''' </summary>
    Public Class UnitOfWork
        Inherits Session

        Private ReadOnly _pending As New List(Of XPBaseObject)

        Public Sub New(ByVal layer As IDataLayer)
            MyBase.New(layer)
        End Sub

        Friend Overrides Sub OnObjectCreated(ByVal obj As XPBaseObject)
            If Not IsLoading() Then _pending.Add(obj)
        End Sub

        Friend Overrides Sub Save(ByVal obj As XPBaseObject)
            If Not _pending.Contains(obj) Then _pending.Add(obj)
        End Sub

        Public Sub CommitChanges()
            Provider.Write(_pending, AddressOf IsStored)
            Remember(_pending)
            _pending.Clear()
        End Sub

        Public Sub RollbackTransaction()
            _pending.Clear()
        End Sub
    End Class

    Public Class XPCollection(Of T)
        Implements IEnumerable(Of T), IDisposable

        Private ReadOnly _objects As New List(Of T)

        ''' <summary>
        ''' This stub reads every row of the class once, when the collection is built, whereas an
        ''' XPO XPCollection loads its objects on first access.
        ''' </summary>
        Public Sub New(ByVal session As Session)
            For Each obj As Object In session.LoadAll(GetType(T))
                _objects.Add(DirectCast(obj, T))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _objects.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return _objects.GetEnumerator()
        End Function

        Private Function GetObjectEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _objects.Clear()
        End Sub
    End Class

End Namespace
