' Reads Oracle data through an Oracle.DataAccess adapter and loads the current user's table
' columns into a DataSet through addField. Columns of views are skipped because only names found
' in user_tables are kept.
Imports System.Data

Imports Oracle.DataAccess.Client
Public Class clsOracle
    Public dt As DataTable
    Public ip, port, username, password, database, codetype As String
    Public mulLanguage As Boolean
    Public Function Query(ByVal ds1 As DataSet, ByVal sql As String, ByVal database As String, ByVal tableName As String) As DataTable
        Return fillTable(New OracleDataAdapter(sql, connectionString(database)), ds1, tableName)
    End Function

    Public Function GetDataTable(ByVal sql As String) As DataTable
        ' Runs against the service named by the database field and names the result table query.
        Return Query(New DataSet, sql, database, "query")
    End Function
    '从数据字典读出用户的表和字段
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)
        Dim dr As DataRow
        For Each dr In GetDataTable("select table_name, column_name, data_type, nullable from user_tab_columns" & _
            " where table_name in (select table_name from user_tables) order by table_name, column_id").Rows
            ' Nullable is True only when the dictionary's nullable column is Y.
            addField(ds_tmp, dr!table_name, dr!column_name, dr!data_type, dr!nullable = "Y")
        Next
    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)
        createFieldTables(ds_tmp)
    End Sub
    Private Function connectionString(ByVal db As String) As String
        Dim builder As New Common.DbConnectionStringBuilder
        ' This is the //host:port/db easy-connect form, so database is used as the service name
        ' rather than as a catalog.
        builder("Data Source") = "//" & ip & ":" & port & "/" & db
        builder("User Id") = username
        builder("Password") = password
        Return builder.ConnectionString
    End Function


End Class
