Imports System.Data.OleDb
Public Class clsAccess
    Public dt As DataTable '数据表
    Public ip As String          '主机ip
    Public port As String        '端口
    Public username As String '用户名
    Public password As String    '密码
    Public database As String 'access里的数据库，1个access文件里允许有多个表。
    ''' <summary>
    ''' The field and its comment are stored as given; nothing here checks them.
    ''' </summary>
    Public codetype As String 'access 里的系统编码。一般是“utf8mb4_general_ci” ; mulLanguage：是否使用多语言
    Public mulLanguage As Boolean
    '主要的sql查询语句，返回有所关联表，以及字段。同步sql语法
    Public Function Query(ByVal ds1 As DataSet, ByVal sql As String, ByVal database As String, ByVal tableName As String) As DataTable
        ' The connection string is built from the database argument rather than the database
        ' field, and the new adapter goes to fillTable with tableName.
        Return fillTable(New OleDbDataAdapter(sql, connectionString(database)), ds1, tableName)
    End Function
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)
        getSchemaFields(ds_tmp, "TABLE")
    End Sub
    Public Sub getAllViewsFields(ByVal ds_tmp As DataSet)
        getSchemaFields(ds_tmp, "VIEW")
    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)
        createFieldTables(ds_tmp)
    End Sub
    '从 access 文件的结构信息读出 tableType (TABLE 或 VIEW) 的表和字段
    Private Sub getSchemaFields(ByVal ds_tmp As DataSet, ByVal tableType As String)
        ' Unlike Query, this reads the database field, so database and password must be set before
        ' getAllTablesFields or getAllViewsFields; Using closes the connection even if a schema
        ' read throws.
        Using conn As New OleDbConnection(connectionString(database))
            conn.Open()
            Dim table, dr As DataRow
            ' The fourth restriction slot is the table type, so only TABLE or VIEW entries come
            ' back.
            For Each table In conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, tableType}).Rows
                ' An empty filter keeps every column, and sorting on ORDINAL_POSITION yields the
                ' columns in their defined order.
                For Each dr In conn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, table!TABLE_NAME}).Select("", "ORDINAL_POSITION")
                    ' DATA_TYPE is cast to OleDbType and lowercased, so 3 becomes "integer"; a
                    ' code outside the enum becomes its digits.
                    addField(ds_tmp, table!TABLE_NAME, dr!COLUMN_NAME, LCase(CType(dr!DATA_TYPE, OleDbType).ToString()), dr!IS_NULLABLE)
                Next
            Next
        End Using
    End Sub
    Private Function connectionString(ByVal db As String) As String
        Dim builder As New OleDbConnectionStringBuilder
        builder.Provider = "Microsoft.Jet.OLEDB.4.0"
        builder.DataSource = db
        ' Every connection, from Query or the schema reads, carries the password field.
        builder("Jet OLEDB:Database Password") = password
        Return builder.ConnectionString
    End Function

End Class
