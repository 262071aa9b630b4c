' Reads MySQL data through MySqlConnector and loads each base table's columns into a DataSet
' through addField. getAllTablesFields first lists the tables, then runs one parameterized
' information_schema query per table through QueryFields. Each type name is mapped through
' translateType before it is stored.
Imports MySqlConnector
Public Class clsMysql
    Public dt As DataTable
    Public ip, port, username, password, database, codetype As String
    Public mulLanguage As Boolean
    Public Function Query(ByVal ds1 As DataSet, ByVal sql As String, ByVal database As String, ByVal tableName As String) As DataTable
        Return fillTable(New MySqlDataAdapter(sql, connectionString(database)), ds1, tableName)
    End Function

    ''' <summary>
    ''' Uses the database field and names the result table query.
    ''' </summary>
    Public Function Query(ByVal sql As String) As DataTable
        Return Query(New DataSet, sql, database, "query")
    End Function

    Private Function translateType(ByVal typeName As String) As String
        Select Case LCase(typeName)
            Case "longblob"
                translateType = "binary"
            Case "longtext"
                translateType = "ntext"
            Case "text"
                translateType = "ntext"
            Case Else
                ' Other type names pass through with any literal () removed, so varchar() becomes
                ' varchar and int stays int.
                translateType = Replace(typeName, "()", "")
        End Select
    End Function

    '表 tableName 的字段
    Private Function QueryFields(ByVal tableName As String) As DataTable
        Dim adapter As New MySqlDataAdapter("select column_name, data_type, is_nullable from information_schema.columns" & _
            " where table_schema = @database and table_name = @table order by ordinal_position", connectionString(database))
        ' The schema and table names are bound as parameters, so they are not spliced into the SQL
        ' text.
        adapter.SelectCommand.Parameters.AddWithValue("@database", database)
        adapter.SelectCommand.Parameters.AddWithValue("@table", tableName)
        Return fillTable(adapter, New DataSet, tableName)
    End Function
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)
        Dim table, dr As DataRow
        For Each table In Query("show full tables where Table_type = 'BASE TABLE'").Rows
            ' table(0) is the first column of SHOW FULL TABLES, which holds the table name; the
            ' second column holds the type that the query filters on.
            For Each dr In QueryFields(table(0)).Rows
                addField(ds_tmp, table(0), dr!column_name, translateType(dr!data_type), dr!is_nullable = "YES")
            Next
        Next
    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)
        createFieldTables(ds_tmp)
    End Sub
    Private Function connectionString(ByVal db As String) As String
        Dim builder As New MySqlConnectionStringBuilder
        builder.Server = ip
        builder.Port = port
        builder.UserID = username
        builder.Password = password
        builder.Database = db
        Return builder.ConnectionString
    End Function
End Class
