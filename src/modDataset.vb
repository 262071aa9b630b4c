'各数据库类共用的代码：查询结果的填充，password 表，以及每个表的字段表
Public Module modDataset
    '用 adapter 的查询填充 ds1.Tables(tableName)，并返回这个表
    Public Function fillTable(ByVal adapter As Common.DbDataAdapter, ByVal ds1 As DataSet, ByVal tableName As String) As DataTable
        ' Using disposes the adapter once Fill returns, and for OracleDataAdapter that also
        ' disposes its connection.
        Using adapter
            adapter.Fill(ds1, tableName)
        End Using
        ' Fill creates tableName on first use and appends rows on later calls, so the same table
        ' comes back either way.
        Return ds1.Tables(tableName)
    End Function

    'password 表：每个字段一行
    Public Function passwordTable(ByVal ds_tmp As DataSet) As DataTable
        If Not ds_tmp.Tables.Contains("password") Then
            With ds_tmp.Tables.Add("password").Columns
                .Add("pass_id", GetType(Integer))
                .Add("pass_table_name")
                .Add("pass_field_name")
                .Add("pass_field_type")
                .Add("pass_allownull", GetType(Boolean))
            End With
        End If
        Return ds_tmp.Tables("password")
    End Function
    '在 password 表里加一个字段，pass_id 从 1 开始
    Public Sub addField(ByVal ds_tmp As DataSet, ByVal tableName As String, ByVal fieldName As String, ByVal fieldType As String, ByVal allowNull As Boolean)
        Dim password As DataTable = passwordTable(ds_tmp)
        ' pass_id is the row count plus one, so ids run 1, 2, 3 in insertion order and id minus
        ' one is the row index, which ReaderTests rely on.
        password.Rows.Add(password.Rows.Count + 1, tableName, fieldName, fieldType, allowNull)
    End Sub

    '由 password 表给每个数据表建一个字段表，表名就是数据表的名字
    Public Sub createFieldTables(ByVal ds_tmp As DataSet)
        Dim dr As DataRow
        For Each dr In passwordTable(ds_tmp).Rows
            ' A field table is made the first time its data table's name appears; later rows only
            ' add to it.
            If Not ds_tmp.Tables.Contains(dr!pass_table_name) Then
                With ds_tmp.Tables.Add(dr!pass_table_name).Columns
                    .Add("field_tablename")
                    .Add("field_fieldtext")
                    .Add("field_web_control_type")
                    .Add("field_allownull", GetType(Boolean))
                    .Add("pass_id_passwordtable", GetType(Integer))
                End With
            End If
            ' Text and caption both start as the field name. Only type "binary" gives control
            ' "file", so varchar gets "text", and pass_id links back to the password row.
            ds_tmp.Tables(dr!pass_table_name).Rows.Add(dr!pass_field_name, dr!pass_field_name, _
                If(dr!pass_field_type = "binary", "file", "text"), dr!pass_allownull, dr!pass_id)
        Next
    End Sub
End Module
