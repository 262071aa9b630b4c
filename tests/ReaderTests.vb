'clsMysql 和 Oracle 替身上的 clsOracle，连接 TestDatabase 建的测试库
Public Class ReaderTests
    ''' <summary>
    ''' Returns Object so tests call the reader's members late bound; the database is built only on
    ''' the first call.
    ''' </summary>
    Private Function reader(Of T As New)(ByVal password As String) As Object
        TestDatabase.create()
        Dim r As Object = New T
        r.ip = "127.0.0.1"
        r.port = "3306"
        r.username = "guanlian"
        r.password = password
        r.database = "guanlian_test"
        Return r
    End Function

    'photo_table 在 password 表里的类型和是否可空，以及它的字段表指向 password 表的行
    Private Sub checkPhotoTable(ByVal r As Object, ByVal ParamArray types() As String)
        Dim ds As New DataSet
        r.getAllTablesFields(ds)
        r.createDataset(ds)
        ' Expects the password table plus one field table, photo_table.
        Assert.Equal(2, ds.Tables.Count)
        Dim names() As String = {"id", "title", "body", "photo"}
        Dim fields As DataTable = ds.Tables("photo_table")
        Assert.Equal(4, fields.Rows.Count)
        For i As Integer = 0 To names.Length - 1
            ' pass_id starts at 1 in insertion order, so minus one gives the password row index.
            Dim pass As DataRow = ds.Tables("password").Rows(fields.Rows(i)!pass_id_passwordtable - 1)
            Assert.Equal({"photo_table", names(i), types(i)}, {pass!pass_table_name, pass!pass_field_name, pass!pass_field_type})
            ' id and title are declared not null in TestDatabase, body and photo nullable.
            Assert.Equal(i >= 2, pass!pass_allownull)
            ' Control type is "file" only for type "binary", so the longblob that clsOracle
            ' reports gets "text".
            Assert.Equal({names(i), names(i), If(types(i) = "binary", "file", "text")}, {fields.Rows(i)!field_tablename, fields.Rows(i)!field_fieldtext, fields.Rows(i)!field_web_control_type})
            Assert.Equal(pass!pass_allownull, fields.Rows(i)!field_allownull)
        Next
    End Sub

    Private Sub checkQuery(Of TError As Exception)(ByVal r As Object, ByVal wrong As Object)
        Dim ds As New DataSet
        ' Query takes the DataSet, the SQL, the database and the result table's name, and returns
        ' that table.
        Dim t As DataTable = r.Query(ds, "select title from photo_table", "guanlian_test", "titles")
        Assert.Same(ds.Tables("titles"), t)
        Assert.Equal("first", t.Rows(0)!title)
        Assert.ThrowsAny(Of TError)(Sub() wrong.getAllTablesFields(New DataSet))
    End Sub

    <Fact>
    Public Sub clsMysql_reads_tables_and_fields_with_translated_types()
        ' clsMysql reports longtext as "ntext" and longblob as "binary".
        checkPhotoTable(reader(Of clsMysql)(TestDatabase.password), "int", "varchar", "ntext", "binary")
    End Sub

    <Fact>
    Public Sub clsOracle_reads_tables_and_fields_from_the_dictionary()
        ' clsOracle reports MariaDB's own type names.
        checkPhotoTable(reader(Of clsOracle)(TestDatabase.password), "int", "varchar", "longtext", "longblob")
    End Sub

    <Fact>
    Public Sub clsMysql_Query_returns_rows_and_a_wrong_password_raises()
        checkQuery(Of MySqlConnector.MySqlException)(reader(Of clsMysql)(TestDatabase.password), reader(Of clsMysql)("wrong"))
    End Sub

    <Fact>
    Public Sub clsOracle_Query_returns_rows_and_a_wrong_password_raises()
        ' The wrong-password error comes through OracleDataAdapter as a DbException, of which
        ' MySqlException is a kind.
        checkQuery(Of Common.DbException)(reader(Of clsOracle)(TestDatabase.password), reader(Of clsOracle)("wrong"))
    End Sub
End Class
