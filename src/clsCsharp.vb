' Declares public settings fields (a DataTable, a database type, a path, template names and a
' template flag) and a set of String-returning methods. Every method returns an empty string
' whatever its arguments, so callers that concatenate the results get no text. dsInit has no
' Return statement and so yields Nothing, and colorCode leaves the RichTextBox it is given
' unchanged.
Imports System
Public Class clsCsharp
    Public dt As DataTable
    Public databaseType, path, template_admin_list, template_list, template_view, template_add As String
    Public template_type As Boolean
	
	
    ''' <summary>
    ''' Returns an empty string whatever the fields hold.
    ''' </summary>
    Public Function getSeekby() As String
        '搜索
        Return ""
    	
    End Function
    Public Function getOrderby() As String
        Return ""
    End Function
 
    Public Function CreateJS_CHECK() As String
        '功能：创建表单的js验证
        Return ""
    End Function
    Public Function createPictureDeal() As String
        Return ""
    End Function
    ''' <summary>
    ''' modFlag does not affect the result: True and False both give an empty string.
    ''' </summary>
    Public Function createForm(ByVal modFlag As Boolean) As String
        Return ""
    End Function
    Public Function createFormBBS(ByVal modFlag As Boolean) As String
        Return ""
    End Function
    Public Function createFormWeb2() As String
        Return ""
    End Function
    ''' <summary>
    ''' aspfile is not read, so the result is empty for any file name.
    ''' </summary>
    Public Function createFormWeb2master_edit(ByVal aspfile As String) As String
        Return ""
    End Function
    Public Function createFormWeb2master(ByVal aspfile As String) As String
        Return ""
    End Function
    Public Function createFormWeb2masterBBS(ByVal aspfile As String) As String
        Return ""
    End Function
    Public Function createForm_html_control() As String
        Return ""
    End Function
    Public Function CreateForm_html_control_code() As String
        Return ""
    End Function
    ''' <summary>
    ''' Each of the three Private parts returns an empty string.
    ''' </summary>
    Private Function createFormPart1() As String
        Return ""
    End Function
    Private Function createFormPart2() As String
        Return ""
    End Function
    Private Function createFormPart3() As String
        Return ""
    End Function

    '###########################################################################
    '功能：创建必填校验的代码
    '创建日期: 2005-06-13
    '修改日期: 2005-08-28
    '###########################################################################
    Public Function createCheck() As String
        ' Returns an empty string whatever dt holds, including Nothing.
        Return ""
    End Function
    ''' <summary>
    ''' flag is not read, so every flag value gives the same empty result.
    ''' </summary>
    Public Function createCheckExist(ByVal flag As String) As String
        Return ""
    End Function
    Public Function createClearActive() As String
        Return ""
    End Function
    ''' <summary>
    ''' flag is not read; the result is an empty string.
    ''' </summary>
    Public Function createDefineVar(ByVal flag As Boolean) As String
        Return ""
    End Function
    Private Function createInsert() As String
        Return ""
    End Function
    Private Function createUpdate() As String
        Return ""
    End Function
 
    
    '###########################################################################
    '功能：创建数据添加编辑代码
    '创建日期: 2005-06-13
    '修改日期: 2005-07-18
    '###########################################################################
    Public Function createAddCode() As String
        Return ""
    End Function
    Public Function createAddEditCode() As String
        Return ""
    End Function
    Public Function createEditCode() As String
        Return ""
    End Function
    Public Function CreateEdit() As String
        Return ""
    End Function
    Public Function CreateJS() As String
        Return ""
    End Function
    Public Function createHtmlAddEditCode() As String
        Return ""
    End Function
    Public Function createRequest() As String
        Return ""
    End Function
    Public Function createSetControlValue() As String
        Return ""
    End Function
    Public Function createInitCombox() As String
        Return ""
    End Function
    Public Function createDataListNoPage() As String
        Return ""
    End Function
    
    '###########################################################################
    '功能：生成添加和编辑页面
    '创建日期: 2005-06-14
    '修改日期: 2006-11-30
    '参数: aspModifyFile:生成的添加或编辑文件名
    '###########################################################################
    Public Function createDataList_add_edit(ByVal aspfile As String, ByVal aspModifyFile As String) As String
        ' Neither file name parameter is read; the result is an empty string.
        Return ""
    End Function
 
    Public Function createDataList(ByVal aspfile As String, ByVal aspModifyFile As String) As String
        Return ""
    End Function
    '###########################################################################
    '功能：生成列表页面
    '创建日期: 2005-06-14
    '修改日期: 2006-11-30
    '参数: aspModifyFile:生成的添加或编辑文件名
    '###########################################################################
    Public Function createDataList前台(ByVal aspfile As String, ByVal aspModifyFile As String) As String
        Return ""
    End Function
    ''' <summary>
    ''' Both file name arguments are ignored and the result is empty.
    ''' </summary>
    Public Function createDataList_left_fix(ByVal aspfile As String, ByVal aspModifyFile As String) As String
        Return ""
    End Function
    
    '查看纪录
    Public Function createViewRecord(ByVal view_file As String) As String
        Return ""
    End Function
    '###########################################################################
    '功能：生成通用的代码
    '创建日期: 2005-06-20
    '创建日期: 2005-06-14
    '修改日期: 2007-06-15  第一次修改
    '参数: aspModifyFile:生成的添加或编辑文件名
    '###########################################################################
    Public Function createOftenUseCode() As String
        Return ""
    End Function
 
    '###########################################################################
    '功能：创建datagrid的There isn't any data to display.这一行之前的数据
    '创建日期: 2005-06-08
    '修改日期: 2006-11-03, 为每个文本框添加回车事情处理
    '#############################################################################
    Public Function dsInit(ByVal ds As DataSet) As DataSet

    End Function
    ''' <summary>
    ''' The body is empty, so the text, selection and colors of code stay as they were.
    ''' clsVbnet.colorCode is the method with this signature that colors text.
    ''' </summary>
    Public Sub colorCode(ByVal code As RichTextBox)

    End Sub


End Class
