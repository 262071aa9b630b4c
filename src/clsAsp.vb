' Holds a DataTable, a database type string, an output path, a relative-path flag and template
' settings as public fields, all set by callers, alongside methods that return generated text. In
' this class each text method returns an empty string, dsInit returns Nothing and colorCode has no
' body, so none of them reads the fields. No call order is needed, and joining the results of any
' methods gives an empty string.
Imports System.Web.Mail
Public Class clsAsp
    Public dt As DataTable
    Public databaseType As String

    Public goUrl As Boolean '生成asp时，以相对路径去运行
    ' 生成asp文件时的相对路径。文件最后要带上 \  符号
    Public path As String = "tmp\"

    Public template_admin_list As String
    Public template_list As String
    Public template_view As String
    Public template_add As String
    Public template_type As Boolean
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
    Public Function createDel() As String
        Return ""
    End Function


    '检查数据是否存在 创建
    Public Function createCheckExist() As String
        Return ""
    End Function
    Public Function createInsert() As String
        Return ""
  
    End Function

    Public Function createUpdate() As String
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

    Public Function createDatagridNoPages() As String
        Return ""
    End Function

    ''' <summary>
    ''' The file argument is not read, and the result is empty for any name passed.
    ''' </summary>
    Public Function createDatagrid(ByVal file As String) As String
        Return ""
    End Function
    ''' <summary>
    ''' Neither file name is read, so any pair of names gives an empty string.
    ''' </summary>
    Public Function createDataList(ByVal aspfile As String, ByVal aspModifyFile As String) As String
        Return ""
    End Function

    Public Function createViewRecord() As String
        Return ""
    End Function

    Public Function createOftenUseCode() As String
        Return ""
    End Function
    ''' <summary>
    ''' Returns Nothing rather than the DataSet it is given, so a caller that uses the return value
    ''' must check for Nothing.
    ''' </summary>
    Public Function dsInit(ByVal ds As DataSet) As DataSet
        Return Nothing
    End Function
    ''' <summary>
    ''' With no body, the RichTextBox's text and formatting stay as they were.
    ''' </summary>
    Public Sub colorCode(ByVal code As RichTextBox)

    End Sub

End Class
