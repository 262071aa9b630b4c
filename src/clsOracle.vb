Imports System.Data

Imports Oracle.DataAccess.Client
Public Class clsOracle
    Public dt As DataTable
    Public ip, port, username, password, database, codetype As String
    Public mulLanguage As Boolean
    Public Function Query(ByVal ds1 As DataSet, ByVal sql As String, ByVal database As String, ByVal tableName As String) As DataTable

    End Function

    Public Function GetDataTable(ByVal sql As String) As DataTable

    End Function
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)

    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)
    End Sub


End Class
