Public Class clsMysql
    Public dt As DataTable
    Public ip, port, username, password, database, codetype As String
    Public mulLanguage As Boolean
    Public Function Query(ByVal ds1 As DataSet, ByVal sql As String, ByVal database As String, ByVal tableName As String) As DataTable

    End Function

    Public Function Query(ByVal sql As String) As DataTable

    End Function

    Private Function translateType(ByVal a As String) As String
        Select Case LCase(a)
            Case "longblob"
                translateType = "binary"
            Case "longtext"
                translateType = "ntext"
            Case "text"
                translateType = "ntext"
            Case Else
                translateType = Replace(a, "()", "")
        End Select
    End Function

    Private Function Query2(ByVal a As String) As DataTable

    End Function
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)
        
    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)
    End Sub
End Class
