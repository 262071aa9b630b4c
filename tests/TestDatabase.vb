' Builds once per test run the MariaDB database that reader and form tests connect to. It holds
' user guanlian, a photo_table with one row, and the dictionary objects from dictionary.sql that
' clsOracle reads.
Imports MySqlConnector
'测试用的 MariaDB 库：root 经 socket 建库 guanlian_test、用户 guanlian、表 photo_table 和 Oracle 替身的数据字典
Public Module TestDatabase
    Public Const password As String = "guanlian_pw"
    ''' <summary>
    ''' Set only after the command succeeds, so a failed setup is retried on the next call.
    ''' </summary>
    Private created As Boolean

    Public Sub create()
        If created Then Return
        Using conn As New MySqlConnection("Server=/run/mysqld/mysqld.sock;Protocol=Unix;User ID=root")
            conn.Open()
            ' "create or replace" discards any earlier database and user; the password, title and
            ' photo go in as parameters.
            Dim cmd As New MySqlCommand("create or replace database guanlian_test; use guanlian_test;" & _
                "create or replace user guanlian identified by @password; grant all on guanlian_test.* to guanlian;" & _
                "create table photo_table (id int primary key, title varchar(50) not null, body longtext, photo longblob);" & _
                "insert into photo_table values (1, @title, null, @photo);" & _
                IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dictionary.sql")), conn)
            cmd.Parameters.AddWithValue("@password", password)
            cmd.Parameters.AddWithValue("@title", "first")
            cmd.Parameters.AddWithValue("@photo", New Byte() {1, 2})
            cmd.ExecuteNonQuery()
        End Using
        created = True
    End Sub
End Module
