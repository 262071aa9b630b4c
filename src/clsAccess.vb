Imports System.Data.OleDb
''' <summary>
''' Query has no Return, so it yields Nothing; the three Subs below have empty bodies and leave
''' ds_tmp as it was passed in.
''' </summary>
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

    End Function
    Public Sub getAllTablesFields(ByVal ds_tmp As DataSet)

    End Sub
    Public Sub getAllViewsFields(ByVal ds_tmp As DataSet)

    End Sub
    Public Sub createDataset(ByVal ds_tmp As DataSet)

    End Sub

End Class
