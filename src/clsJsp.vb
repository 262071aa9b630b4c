' Declares a DataTable field, a database type string and a set of String-returning methods. Each
' of these methods returns an empty string whatever its arguments, and colorCode leaves the
' RichTextBox unchanged.
Imports System
Public Class clsJsp
    Public dt As DataTable
    Public databaseType As String
    ''' <summary>
    ''' With no Return statement the function yields Nothing, not ds, so callers must not use its
    ''' result as a DataSet.
    ''' </summary>
    Public Function dsInit(ByVal ds As DataSet) As DataSet
 
    End Function
    Public Function getSeekby() As String
        Return ""
    End Function

    Public Function getOrderby() As String
        Return ""
    End Function

    Public Function createDefineVar(ByVal flag As Boolean) As String
        Return ""
    End Function
    Public Function varInit() As String
        Return ""
    End Function

    Public Function getValueFromTable() As String
        Return ""
    End Function
    Public Function createRequst() As String
        Return ""
    End Function
    Public Function CreateJS() As String
        Return ""
    End Function

    Public Function createForm(ByVal modFlag As Boolean) As String
        Return ""
    End Function
    Private Function createJS_CHECK() As String
        Return ""
    End Function

    Public Function create_gl_list_add() As String
        Return ""
    End Function
    ''' <summary>
    ''' This overload and the parameterless one both return an empty string; s1 is not read.
    ''' </summary>
    Public Function create_gl_list_add(ByVal s1 As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Neither file name argument affects the empty result.
    ''' </summary>
    Public Function create_list(ByVal aspfile As String, ByVal aspModifyFile As String) As String
        Return ""
    End Function
    Public Function create_gl_list(ByVal aspfile As String, ByVal aspModifyFile As String) As String
        Return ""
    End Function
    Public Function createCheckExist(ByVal flag As String) As String
        Return ""
    End Function

    Public Function createSelect() As String
        Return ""
    End Function
    Public Function createInsert() As String
        Return ""
    End Function
    Public Function createUpdate() As String
        Return ""
    End Function
    Public Function createAddEditCode() As String
        Return ""
    End Function
    ''' <summary>
    ''' The body is empty, so the given RichTextBox is left as it was.
    ''' </summary>
    Public Sub colorCode(ByVal code As RichTextBox)

    End Sub


End Class
