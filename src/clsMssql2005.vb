Imports System.Data
Imports System.Data.SqlClient

Public Class clsMssql2005
    Public dt As DataTable
    Public ip, port, username, password, database, codetype As String
    Public mulLanguage As Boolean
    Public SqlCon As SqlConnection
 
    Public Function Query(ByVal ds1 As DataSet, ByVal sql As String, ByVal database As String, ByVal tableName As String) As DataTable

    End Function
    Public Function ExecuteSql(ByVal sql As String) As Boolean
        Return True
    End Function
    Public Function GetDataTable(ByVal sql As String) As DataTable
        Return Nothing
    End Function
    Public Function GetDataTable(ByVal table As String, ByVal sql As String, ByVal currentIndex As Integer, ByVal pageSize As Integer) As DataTable
        Return Nothing
    End Function
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)
 
    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)
    End Sub
End Class
