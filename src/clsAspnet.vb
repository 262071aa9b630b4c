' Offers the same generator methods as clsAsp but keeps only the table and database type fields,
' with no path or template fields. Every text method returns an empty string, dsInit returns
' Nothing and colorCode has no body, so the fields are never read and no call order matters.
Imports System
Public Class clsAspnet
    Public dt As DataTable
    Public databaseType As String
    Public Sub New()

    End Sub
    '//检查关键字字段
    Public Function getSeekby() As String
        Return ""
    End Function
    '获得排序字段
    Public Function getOrderby() As String
        Return ""
    End Function
    'js脚本
    Public Function CreateJS() As String
        Return ""
    End Function

    '创建表单
    '//通过修改标记，区分是新加记录还是更新记录
    Public Function createForm(ByVal modFlag As Boolean) As String    
        Return ""
    End Function
    '//创建查看表单
    Private Function createViewForm() As String

        Return ""
    End Function
    '显示另一个表的表单，并可以添加。这是一对多关联里的生成代码。主要从表的代码
    Private Function createSubTableForm() As String

        Return ""
    End Function

    '生成记录删除操作
    Private Function createDel() As String

        Return ""
    End Function
    ''' <summary>
    ''' Private here but Public in clsAsp, so code outside this class cannot call the check, insert,
    ''' update or delete builders directly.
    ''' </summary>
    Private Function createCheckExist() As String
        Return ""
    End Function
    Private Function createInsert() As String
        Return ""
    End Function
    Private Function createUpdate() As String
        Return ""
    End Function
    Public Function createAddCode() As String
        Return ""
    End Function

    Public Function createEditCode() As String
        Return ""
    End Function

    Public Function createAddEditCode() As String
        Return ""
    End Function

    Public Function createViewRecord() As String
        Return ""
    End Function

    Public Function createOftenUseCode() As String
        Return ""
    End Function
    ''' <summary>
    ''' Gives back Nothing instead of ds, so callers must keep their own reference to the DataSet.
    ''' </summary>
    Public Function dsInit(ByVal ds As DataSet) As DataSet
        Return Nothing
    End Function
    ''' <summary>
    ''' With no body, the RichTextBox passed in is left unchanged.
    ''' </summary>
    Public Sub colorCode(ByVal code As RichTextBox)

    End Sub
End Class
