' An XPO SQL Server connection provider that creates decimal columns as MONEY. Its factory methods
' wrap it in a SimpleDataLayer over a new SqlConnection.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB

Public NotInheritable Class SqlServerDataProvider
    Inherits MSSqlConnectionProvider

    Public Sub New(ByVal connection As IDbConnection, ByVal autoCreate As AutoCreateOption)
        MyBase.New(connection, autoCreate)
    End Sub

    Protected Overrides Function GetSqlCreateColumnTypeForDecimal(ByVal table As DBTable, ByVal column As DBColumn) As String
        ' Every decimal column gets MONEY regardless of table or column, which fixes scale at four
        ' decimal places when XPO creates the schema.
        Return "MONEY"
    End Function

    Friend Shared Function CreateDataLayerFromConnectionString(ByVal connectionString As String) As IDataLayer
        ' AutoCreateOption.None stops XPO from creating or altering the schema.
        ' CreateDataLayerWithOption lets the caller choose otherwise.
        Return New SimpleDataLayer(New SqlServerDataProvider(New SqlClient.SqlConnection(connectionString), DevExpress.Xpo.DB.AutoCreateOption.None))
    End Function

    Friend Shared Function CreateDataLayerWithOption(ByVal connectionString As String, ByVal autoCreate As AutoCreateOption) As IDataLayer
        Return New SimpleDataLayer(New SqlServerDataProvider(New SqlClient.SqlConnection(connectionString), autoCreate))
    End Function

End Class
