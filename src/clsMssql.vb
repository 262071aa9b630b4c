' Reads SQL Server data through SqlDataAdapter and loads the column list of every base table into
' a DataSet through addField. connectionString builds the host,port connection that both Query and
' getAllTablesFields use. createDataset hands the DataSet to createFieldTables.
Imports System.Data
Imports System.Data.SqlClient


Public Class clsMssql
    Public dt As DataTable
    Public ip, port, username, password, database, codetype As String
    Public mulLanguage As Boolean
    Public Function Query(ByVal ds1 As DataSet, ByVal sql As String, ByVal database As String, ByVal tableName As String) As DataTable
        Return fillTable(New SqlDataAdapter(sql, connectionString(database)), ds1, tableName)
    End Function
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)
        ds_tmp.EnforceConstraints = False
        Dim dr As DataRow
        ' The TABLE_TYPE join excludes views. Rows come ordered by table and then by column
        ' position, and the database field selects the catalog.
        For Each dr In Query(New DataSet, "select c.TABLE_NAME, c.COLUMN_NAME, c.DATA_TYPE, c.IS_NULLABLE from INFORMATION_SCHEMA.COLUMNS c" & _
            " join INFORMATION_SCHEMA.TABLES t on t.TABLE_SCHEMA = c.TABLE_SCHEMA and t.TABLE_NAME = c.TABLE_NAME" & _
            " where t.TABLE_TYPE = 'BASE TABLE' order by c.TABLE_NAME, c.ORDINAL_POSITION", database, "fields").Rows
            ' Nullable becomes True only for the exact text YES.
            addField(ds_tmp, dr!TABLE_NAME, dr!COLUMN_NAME, dr!DATA_TYPE, dr!IS_NULLABLE = "YES")
        Next
    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)
        createFieldTables(ds_tmp)
    End Sub
    Friend Function connectionString(ByVal db As String) As String
        Dim builder As New SqlConnectionStringBuilder
        builder.DataSource = ip & "," & port
        builder.UserID = username
        builder.Password = password
        builder.InitialCatalog = db
        Return builder.ConnectionString
    End Function
End Class
