' Runs SQL Server statements and paged queries on one lazily opened SqlConnection kept in SqlCon.
' Query and getAllTablesFields are delegated to a clsMssql built from this object's connection
' fields. connection() creates the connection on first use and reopens it whenever it is not open,
' so ExecuteSql and GetDataTable share it.
Imports System.Data
Imports System.Data.SqlClient

Public Class clsMssql2005
    Public dt As DataTable
    Public ip, port, username, password, database, codetype As String
    Public mulLanguage As Boolean
    Public SqlCon As SqlConnection
 
    Public Function Query(ByVal ds1 As DataSet, ByVal sql As String, ByVal database As String, ByVal tableName As String) As DataTable
        Return mssql().Query(ds1, sql, database, tableName)
    End Function
    '执行一条语句，返回是否成功
    Public Function ExecuteSql(ByVal sql As String) As Boolean
        Try
            Using cmd As New SqlCommand(sql, connection())
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As SqlException
            ' Only SqlException is turned into False; any other exception reaches the caller.
            Return False
        End Try
    End Function
    Public Function GetDataTable(ByVal sql As String) As DataTable
        Return GetDataTable("table", sql, 0, 0)
    End Function
    '第 currentIndex 页(从 0 开始)，每页 pageSize 行；pageSize 为 0 时返回全部
    Public Function GetDataTable(ByVal table As String, ByVal sql As String, ByVal currentIndex As Integer, ByVal pageSize As Integer) As DataTable
        Dim ds As New DataSet
        Using adapter As New SqlDataAdapter(sql, connection())
            ' Fill skips currentIndex*pageSize rows and keeps pageSize rows, where 0 means all
            ' rows. For example, page 2 with size 10 returns rows 20 to 29.
            adapter.Fill(ds, currentIndex * pageSize, pageSize, table)
        End Using
        Return ds.Tables(table)
    End Function
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)
        mssql().getAllTablesFields(ds_tmp)
    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)
        createFieldTables(ds_tmp)
    End Sub
    '与 clsMssql 相同的连接和读取
    Private Function mssql() As clsMssql
        ' A new reader is built on each call; codetype and mulLanguage are not copied to it.
        Dim reader As New clsMssql
        reader.ip = ip
        reader.port = port
        reader.username = username
        reader.password = password
        reader.database = database
        Return reader
    End Function
    Private Function connection() As SqlConnection
        If SqlCon Is Nothing Then SqlCon = New SqlConnection(mssql().connectionString(database))
        If SqlCon.State <> ConnectionState.Open Then SqlCon.Open()
        Return SqlCon
    End Function
End Class
