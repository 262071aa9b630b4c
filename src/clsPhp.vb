' Declares a DataTable field, a database type string and a set of String-returning methods. Every
' one of these methods returns an empty string, and colorCode leaves the given RichTextBox
' unchanged.
Imports System
Public Class clsPhp
    Public dt As DataTable
    Public databaseType As String
    ''' <summary>
    ''' Unlike the methods of the same name in clsJsp, clsCsharp and clsVbnet, this one takes no
    ''' flag; it returns an empty string.
    ''' </summary>
    Public Function createCheckExist() As String
        Return ""
    End Function

    Public Function getSeekby() As String
        Return ""
    End Function

    Public Function getOrderby() As String
        Return ""
    End Function

    ''' <summary>
    ''' flag is not read, so True and False give the same empty result.
    ''' </summary>
    Public Function createDefineVar(ByVal flag As Boolean) As String
        Return ""
    End Function
    Public Function varInit() As String
        Return ""
    End Function

    Public Function createRightArraw() As String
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

    Public Function createSelect() As String
        Return ""
    End Function
    Public Function createInsert() As String
        Return ""
    End Function
    Public Function createUpdate() As String
        Return ""
    End Function

    ''' <summary>
    ''' Returns an empty string, so nothing is added wherever its result is concatenated.
    ''' </summary>
    Public Function createLanguage() As String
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
    Public Function createDel() As String
        Return ""
    End Function
    Public Function createDelOne() As String
        Return ""
    End Function
    ''' <summary>
    ''' Neither file name is read, and the result is empty.
    ''' </summary>
    Public Function createDataListGL(ByVal phpfile As String, ByVal phpModifyFile As String) As String
        Return ""
    End Function
    Public Function createDataList() As String
        Return ""
    End Function
    Public Function createDataListNoPages() As String
        Return ""
    End Function

    ''' <summary>
    ''' The body is empty: the text, selection and colors of code stay as they were.
    ''' </summary>
    Public Sub colorCode(ByVal code As RichTextBox)

    End Sub
End Class
