' Generates ASP-style script text for a form from the field rows in dt. The output covers variable
' declarations, label and control creation calls, request reads, required-field messages, and ADO
' recordset code that inserts or updates a record, including binary uploads. The per-field
' generators walk dt.Rows in order and append one fragment per field. The add/edit builders chain
' createRequest, then per-field upload handling, then createSave through the insert and update
' wrappers. Binary fields are recognised by looking up each row's pass_id_passwordtable in
' Form1.password_table. colorCode separately colors keywords, comments and strings in a
' RichTextBox.
Imports System
Public Class clsVbnet
    ''' <summary>
    ''' Each row describes one field: field_tablename names the column and the generated variables.
    ''' field_web_control_type, field_fieldtext, field_allownull and pass_id_passwordtable drive the
    ''' per-field choices, and dt.TableName is the table named in the generated SQL.
    ''' </summary>
    Public dt As DataTable
    Public databaseType, path, template_admin_list, template_list, template_view, template_add As String
    Public template_type As Boolean

    ''' <summary>
    ''' Emits one declaration per field. For example, a row with field_tablename title and control
    ''' type text gives Dim ActiveFieldtitle As String. flag is not read.
    ''' </summary>
    Public Function createDefineVar(ByVal flag As Boolean) As String
        Dim str As String = ""
        Dim dr As DataRow
        For Each dr In dt.Rows
            str += "Dim ActiveField" & dr!field_tablename
            str += " As " + getControlType(dr!field_web_control_type)
            str += vbCrLf
        Next
        Return str
    End Function
    '###########################################################################
    '功能：创建输入控件
    '创建日期: 2006-04-05
    '修改日期: 2007-04-04
    '###########################################################################
    Public Function createControl(ByVal columns As Integer, ByVal rowHeight As Integer, _
                                    ByVal labelLeft As Integer) As String
        Dim str As String = ""
        Dim vari As String
        ' labelLeft is written in as a literal. columns is not read, and rowHeight appears only as
        ' a multiplier in each createLabel call.
        str += "Dim label_left As Integer = " + Trim(CStr(labelLeft)) + vbCrLf
        str += "Dim row As Integer = 1" + vbCrLf
        str += "Dim label_width As Integer = 140" + vbCrLf
        str += "Dim control_left As Integer = 160" + vbCrLf
        str += "Dim control_width As Integer = 160" + vbCrLf
        str += "Dim label_text As String = """"" + vbCrLf
        Dim dr As DataRow
        For Each dr In dt.Rows
            vari = dr!field_tablename
            ' The caption is field_fieldtext followed by a colon, placed inside a quoted literal.
            str += "label_text = " + """" + dr!field_fieldtext + ":" + """" + vbCrLf
            ' row starts at 1 and is incremented after each field. So with rowHeight 30, the third
            ' field's label gets row*30, which evaluates to 90 when the generated code runs.
            str += "Call createLabel(gb1, label_left, row*" + CStr(rowHeight) + ", " + _
            "label_width, label_text)" + vbCrLf
            str += "Call getControl(gb1, """ + vari + """, control_left, row, control_width, row_height)" + vbCrLf
            str += "row = row + 1" + vbCrLf
        Next
        Return str
    End Function
    '###########################################################################
    '功能：创建数据采集函数
    '创建日期: 2006-04-05
    '修改日期: 2007-04-04
    '###########################################################################
    Public Function createRequest() As String
        Dim str As String = ""
        Dim dr As DataRow
        For Each dr In dt.Rows
            ' Each line assigns the posted value to the ActiveField variable declared by
            ' createDefineVar. File inputs read the uploaded file name, and all other inputs read
            ' Request.Form.
            str += "ActiveField" & dr!field_tablename & " = " & getRequestStr(dr!field_web_control_type, dr!field_tablename, "")
            str += vbCrLf
        Next
        Return str
    End Function
    '###########################################################################
    '功能：创建必填校验的代码
    '创建日期: 2005-06-13
    '修改日期: 2005-06-13
    '###########################################################################
    Public Function createCheck() As String
        Dim str As String = ""
        Dim vari As String
        Dim dr As DataRow
        For Each dr In dt.Rows
            vari = dr!field_tablename
            ' Only fields whose field_allownull is False contribute an entry.
            If dr!field_allownull = False Then
                ' Each entry is followed by @#$. So required fields a and b give a不能为空@#$b不能为空@#$,
                ' and no required fields give an empty string.
                str += vari & "不能为空@#$"
            End If
        Next
        Return str
    End Function
    '###########################################################################
    '功能：创建datagrid每个控件的checkAll
    '创建日期: 2005-06-13
    '修改日期: 2005-06-13
    '###########################################################################
    Public Function create_Contrl_Check_All(ByVal flag As Boolean) As String
        Dim str As String = ""
        Dim vari As String
        Dim dr As DataRow
        For Each dr In dt.Rows
            vari = dr!field_tablename
 
            ' Two If blocks per field set <field>_active and <field>_modify from the matching
            ' _check_all and _modify_all check boxes; flag is not read.
            str += "If  " + vari + "_check_all.Checked = True Then"
            str += vbCrLf
            str += vari + "_active = True"
            str += vbCrLf
            str += "End If"
            str += vbCrLf
            str += "If  " + vari + "_modify_all.Checked = True Then"
            str += vbCrLf
            str += vari + "_modify = True"
            str += vbCrLf
            str += "End If"
            str += vbCrLf
 
        Next
        Return str
    End Function
    '###########################################################################
    '功能：创建表单的添加和编辑代码
    '创建日期: 2005-06-13
    '修改日期: 2005-06-13
    '###########################################################################
    Public Function createAddEditCode_binnay() As String
        '数据采集
        Dim str As String = ""
        ' The request reads come first, so every ActiveField variable is set before the upload
        ' code and the save code that use them.
        str += createRequest()
        Dim dr As DataRow
        Dim dr_tmp As DataRow
        For Each dr In dt.Rows
            ' pass_id_passwordtable is treated as 1-based: id 1 reads row 0 of
            ' Form1.password_table. An id outside the table's row range throws.
            dr_tmp = Form1.password_table.Rows(dr!pass_id_passwordtable - 1)
            ' Trim lets padded type names such as 'binary ' match.
            If Trim(dr_tmp!pass_field_type) = "binary" Then
                ' In this variant the upload is required: an empty file name makes the generated
                ' page write a message and end the response.
                str += " if Len( Request.Files(""" & dr!field_tablename & """).FileName ) < 1 then" & vbCrLf
                str += "    Response.write(""" & dr!field_tablename & "为空"") " & vbCrLf
                str += "    response.end" & vbCrLf
                str += " End if" & vbCrLf
                str += " Dim " & dr!field_tablename & "MyData" & vbCrLf
                str += " Dim " & dr!field_tablename & "EncodeData" & vbCrLf
                str += "Dim " & dr!field_tablename & "Bin" & vbCrLf
                str += dr!field_tablename & "MyData  = Request.Files(""" & dr!field_tablename & """)" & vbCrLf
                str += " If IsNothing(" & dr!field_tablename & "MyData) = False Then" & vbCrLf
                ' The uploaded bytes are copied into a stream and rewound, so the Read that
                ' createSave generates starts at the first byte.
                str += "    Set " & dr!field_tablename & "Bin = Server.CreateObject(""ADODB.Stream"")" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Type = 1" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Open()" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Write(" & dr!field_tablename & "MyData.BinaryData)" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Position = 0" & vbCrLf
                str += "End If" & vbCrLf
                str += " Dim " & dr!field_tablename & "ColSize" & vbCrLf
                ' ColSize is the byte count that createSave's generated AppendChunk reads from the
                ' stream.
                str += "" & dr!field_tablename & "ColSize =  Cdbl(" & dr!field_tablename & "MyData.FileSize)" & vbCrLf
            End If
        Next
        str += vbCrLf & vbCrLf


        '插入或更新数据
        str += "if request(""method"")= ""add"" then" & vbCrLf
        ' createBinaryInsert is createSave(True) and createBinaryUpdate is createSave(False). The
        ' request's method field chooses insert or update at run time.
        str += createBinaryInsert()
        str += "else" & vbCrLf
        str += createBinaryUpdate()
        str += "end if" & vbCrLf

        Return str
    End Function
    '###########################################################################
    '功能：创建表单的添加和编辑代码
    '创建日期: 2005-06-13
    '修改日期: 2005-06-13
    '###########################################################################
    Public Function createAddEditCode() As String
        '数据采集
        Dim str As String = ""

        str += createRequest()
        Dim dr As DataRow
        Dim dr_tmp As DataRow
        For Each dr In dt.Rows
            dr_tmp = Form1.password_table.Rows(dr!pass_id_passwordtable - 1)
            If Trim(dr_tmp!pass_field_type) = "binary" Then
                ' Here the upload is optional, because all upload code sits inside this If.
                ' Without a file, ColSize stays unassigned, so the generated ColSize > 0 test in
                ' the save skips the column and leaves its stored value untouched on update.
                str += " if Len( Request.Files(""" & dr!field_tablename & """).FileName ) > 0 then" & vbCrLf
                str += " Dim " & dr!field_tablename & "MyData" & vbCrLf
                str += " Dim " & dr!field_tablename & "EncodeData" & vbCrLf
                str += "Dim " & dr!field_tablename & "Bin" & vbCrLf
                str += dr!field_tablename & "MyData  = Request.Files(""" & dr!field_tablename & """)" & vbCrLf
                str += " If IsNothing(" & dr!field_tablename & "MyData) = False Then" & vbCrLf
                str += "    Set " & dr!field_tablename & "Bin = Server.CreateObject(""ADODB.Stream"")" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Type = 1" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Open()" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Write(" & dr!field_tablename & "MyData.BinaryData)" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Position = 0" & vbCrLf
                str += "End If" & vbCrLf
                str += " Dim " & dr!field_tablename & "ColSize" & vbCrLf
                str += "" & dr!field_tablename & "ColSize =  Cdbl(" & dr!field_tablename & "MyData.FileSize)" & vbCrLf
                str += " End if " & vbCrLf
            End If
        Next
        str += vbCrLf & vbCrLf


        '检查数据是否存在
        str += createCheckExist("add")
        '插入或更新数据
        str += "if request(""method"")= ""add"" then" & vbCrLf
        ' databaseType is passed through, but createSave does not use it. This output therefore
        ' matches createEditCode_binnay's, apart from the newline that createCheckExist adds.
        str += createInsert(databaseType)
        str += "else" & vbCrLf
        str += createUpdate(databaseType)
        str += "end if" & vbCrLf

        Return str
    End Function
    '###########################################################################
    '功能：创建表单的添加和编辑代码
    '创建日期: 2005-06-13
    '修改日期: 2005-06-13
    '###########################################################################
    Public Function createEditCode_binnay() As String
        '数据采集
        Dim str As String = ""
        ' Produces the same optional-upload code as createAddEditCode, without the newline from
        ' createCheckExist.
        str += createRequest()
        Dim dr As DataRow
        Dim dr_tmp As DataRow
        For Each dr In dt.Rows
            dr_tmp = Form1.password_table.Rows(dr!pass_id_passwordtable - 1)
            If Trim(dr_tmp!pass_field_type) = "binary" Then
                str += " if Len( Request.Files(""" & dr!field_tablename & """).FileName ) > 0 then" & vbCrLf
                str += " Dim " & dr!field_tablename & "MyData" & vbCrLf
                str += " Dim " & dr!field_tablename & "EncodeData" & vbCrLf
                str += "Dim " & dr!field_tablename & "Bin" & vbCrLf
                str += dr!field_tablename & "MyData  = Request.Files(""" & dr!field_tablename & """)" & vbCrLf
                str += " If IsNothing(" & dr!field_tablename & "MyData) = False Then" & vbCrLf
                str += "    Set " & dr!field_tablename & "Bin = Server.CreateObject(""ADODB.Stream"")" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Type = 1" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Open()" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Write(" & dr!field_tablename & "MyData.BinaryData)" & vbCrLf
                str += " " & dr!field_tablename & "Bin.Position = 0" & vbCrLf
                str += "End If" & vbCrLf
                str += " Dim " & dr!field_tablename & "ColSize" & vbCrLf
                str += "" & dr!field_tablename & "ColSize =  Cdbl(" & dr!field_tablename & "MyData.FileSize)" & vbCrLf
                str += " End if " & vbCrLf
            End If
        Next
        str += vbCrLf & vbCrLf


        '插入或更新数据
        str += "if request(""method"")= ""add"" then" & vbCrLf
        str += createBinaryInsert()
        str += "else" & vbCrLf
        str += createBinaryUpdate()
        str += "end if" & vbCrLf

        Return str
    End Function
    Public Function createAddEditCode_control() As String
        ' The generated loop reads the record whose id equals the page's id variable. <id_field>
        ' in sqlstr is replaced with id=<value> before the recordset opens.
        Dim str As String
        str += "dim isedit As Boolean" + vbCrLf
        str += "isedit = false" + vbCrLf
        str += "tmp_id_field = ""id=""&id" + vbCrLf
        str += "sqlstr = ""select * from " + dt.TableName() + " where <id_field>""" + vbCrLf
        str += "Set rs = Server.CreateObject(""ADODB.Recordset"")" + vbCrLf
        str += "rs.Open(Replace(sqlstr,""<id_field>"",tmp_id_field),conn,1,2)" + vbCrLf
        str += "Do While Not rs.EOF" + vbCrLf
        str += "   'copy and modify the temp table" + vbCrLf
        ' CreateEdit supplies one ActiveField assignment per field, so the form variables take the
        ' record's values. isedit becomes true only if a record was found.
        str += CreateEdit()
        str += "	isedit=true" + vbCrLf
        str += "	rs.MoveNext" + vbCrLf
        str += "Loop" + vbCrLf
        str += "rs.Close" + vbCrLf
        str += "Set rs = nothing" + vbCrLf
        Return str
    End Function
    Public Function createAddEditCode_control_check() As String
        Dim str As String
        ' The emitted text is fixed and does not depend on dt. When check_field is true, the
        ' generated code puts web_site into body at <input_url> and passes the result to sentMail.
        str += "if "
        str += "check_field"
        str += " Then" + vbCrLf
        str += "mailmailmail = Replace(body, ""<input_url>"", web_site)" + vbCrLf
        str += "'email_address , smtp server, email host domain, from address, subject, email body, email user, passwd" + vbCrLf
        str += "Call sentMail(webmaster_email, smtp_server, web_url, webmaster_email, email_info06, mailmailmail, smtp_auth_name, smtp_auth_pwd)" + vbCrLf
        str += "end if" + vbCrLf
        Return str
    End Function
    '###########################################################################
    '功能：创建表单的添加和编辑代码 的一部分代码
    '创建日期: 2005-06-13
    '修改日期: 2005-06-13
    '###########################################################################
    Public Function createCheckExist(ByVal flag As String) As String
        ' flag is not read; the result is always a single line break.
        Dim str As String = ""
        str += vbCrLf

        Return str
    End Function
    '变量的类型：上传的文件是对象，其余是字符串
    Public Function getControlType(ByVal field_web_control_type As String) As String
        ' File inputs become Object variables; every other control type, including an empty one,
        ' becomes String.
        If field_web_control_type = "file" Then Return "Object"
        Return "String"
    End Function
    '读取提交的字段值的表达式
    Public Function getRequestStr(ByVal field_web_control_type As String, ByVal field_tablename As String, ByVal prefix As String) As String
        ' prefix goes before the field name in the request key. For example, prefix new_ and a
        ' file field named photo give Request.Files("new_photo").FileName.
        If field_web_control_type = "file" Then Return "Request.Files(""" & prefix & field_tablename & """).FileName"
        Return "Request.Form(""" & prefix & field_tablename & """)"
    End Function
    '把记录集当前记录的每个字段复制到它的 ActiveField 变量
    Public Function CreateEdit() As String
        Dim str As String = ""
        Dim dr As DataRow
        For Each dr In dt.Rows
            ' The leading tab indents each line inside the loop emitted by
            ' createAddEditCode_control.
            str += "	ActiveField" & dr!field_tablename & " = rs(""" & dr!field_tablename & """)" & vbCrLf
        Next
        Return str
    End Function
    ''' <summary>
    ''' Returns an empty string, as the other parameterless and file-name methods below that return
    ''' "" do.
    ''' </summary>
    Public Function create_seek() As String
        Return ""
    End Function
    Public Function createDatagrid(ByVal file_name As String, ByVal edit_file_name As String) As String
        Return ""
    End Function
    Public Function createLists(ByVal file_name As String, ByVal edit_file_name As String) As String
        Return ""
    End Function
    Public Function createDatagrid_More_Query(ByVal file_name As String, ByVal edit_file_name As String) As String
        Return ""
    End Function
    Public Function createForm(ByVal columns As Integer, ByVal rowHeight As Integer, ByVal labelLeft As Integer) As String
        Return ""
    End Function
    Public Function createListAdd(ByVal columns As Integer, ByVal rowHeight As Integer, ByVal labelLeft As Integer) As String
        Return ""
    End Function
    Public Function createListEdit(ByVal columns As Integer, ByVal rowHeight As Integer, ByVal labelLeft As Integer) As String
        Return ""
    End Function
    ''' <summary>
    ''' databaseType is ignored, so the insert code is the same for every database type.
    ''' </summary>
    Public Function createInsert(ByVal databaseType As String) As String
        Return createSave(True)
    End Function
    ''' <summary>
    ''' The binary and non-binary wrappers share createSave, so both insert paths emit identical
    ''' text.
    ''' </summary>
    Public Function createBinaryInsert() As String
        Return createSave(True)
    End Function
    Public Function createBinaryUpdate() As String
        Return createSave(False)
    End Function
    Public Function createUpdate(ByVal databaseType As String) As String
        Return createSave(False)
    End Function
    '###########################################################################
    '功能：用 ADO 的记录集插入(isAdd)或更新一条记录，值不拼进 sql；
    '      二进制字段取自上传时准备好的 <字段>Bin 和 <字段>ColSize
    '###########################################################################
    Private Function createSave(ByVal isAdd As Boolean) As String
        Dim str As String = ""
        str += "Set rs = Server.CreateObject(""ADODB.Recordset"")" + vbCrLf
        If isAdd Then
            ' The where 1=0 filter opens an empty, updatable recordset, so AddNew can add the row
            ' without loading existing records.
            str += "rs.Open ""select * from " + dt.TableName() + " where 1=0"", conn, 1, 3" + vbCrLf
            str += "rs.AddNew" + vbCrLf
        Else
            str += "Set cmd = Server.CreateObject(""ADODB.Command"")" + vbCrLf
            str += "Set cmd.ActiveConnection = conn" + vbCrLf
            ' The id is bound through a Command parameter rather than spliced into the SQL.
            str += "cmd.CommandText = ""select * from " + dt.TableName() + " where id=?""" + vbCrLf
            str += "cmd.Parameters.Append cmd.CreateParameter(""id"", 3, 1, , id)" + vbCrLf
            str += "rs.Open cmd, , 1, 3" + vbCrLf
        End If
        Dim dr As DataRow
        For Each dr In dt.Rows
            ' This uses the same lookup as the add/edit builders: pass_id_passwordtable minus one
            ' is the row index in Form1.password_table.
            If Trim(Form1.password_table.Rows(dr!pass_id_passwordtable - 1)!pass_field_type) = "binary" Then
                ' Binary columns are filled from the prepared stream only when ColSize is
                ' positive, so a missing upload leaves the column as it was.
                str += "If " & dr!field_tablename & "ColSize > 0 Then rs(""" & dr!field_tablename & """).AppendChunk " & dr!field_tablename & "Bin.Read(" & dr!field_tablename & "ColSize)" & vbCrLf
            Else
                ' Other columns take the ActiveField variable filled by createRequest's code, so
                ' createRequest's output must come before this in the generated page.
                str += "rs(""" & dr!field_tablename & """) = ActiveField" & dr!field_tablename & vbCrLf
            End If
        Next
        ' Nothing reaches the database until this Update. Close and the release of rs follow for
        ' both insert and update.
        str += "rs.Update" + vbCrLf
        str += "rs.Close" + vbCrLf
        str += "Set rs = nothing" + vbCrLf
        Return str
    End Function
    Public Function createDelete() As String
        Return ""
    End Function
    Public Function createDatagridCellChange() As String
        Return ""
    End Function
    Public Function createClearActive() As String
        Return ""
    End Function
    Public Function createGetValueFromTableToActive() As String
        Return ""
    End Function
    '###########################################################################
    '功能：创建datagrid的There isn't any data to display.这一行之前的数据
    '创建日期: 2005-06-08
    '修改日期: 2006-11-03, 为每个文本框添加回车事情处理
    '#############################################################################
    Public Function dsInit(ByVal ds As DataSet, ByVal tableName As String) As DataSet
        ' Returns the same DataSet unchanged; tableName is not read.
        Return ds
    End Function
    Public Function createAdvaceSeek() As String
        Return ""
    End Function
    '###########################################################################
    '功能：生成查看相信记录的页面
    '创建日期: 2005-06-14
    '修改日期: 2006-11-03
    '参数: view_file ,查看记录的文件名，没有用到，保留
    '###########################################################################
    Public Function createViewRecord(ByVal view_file As String) As String
        Return ""
    End Function
    Public Sub colorCode(ByVal code As RichTextBox)

        ' Recolors a window around the caret. The range is first reset to black on white, then
        ' each word that follows a space is checked for keywords, comments and string quotes.
        With code
            Dim maxLen As Integer
            ' maxLen is used as the selection length. With 5000 characters and the caret at 2500,
            ' 2500 > 1000, so maxLen is 3500 and the reset covers position 1500 to the end.
            If .Text.Length - .SelectionStart > 1000 Then
                maxLen = .SelectionStart + 1000
            Else
                maxLen = .Text.Length
            End If

            .Select(Math.Max(0, .SelectionStart - 1000), maxLen)

            .SelectionColor = Color.Black
            .SelectionCharOffset = 0
            .SelectionBackColor = Color.White

            Dim i As Integer = 0
            Dim index As Integer = 0
            Dim commtFlag As Boolean = False  '注释需要特殊处理,同样字符串也要做特殊处理
            Dim stringFlag As Boolean = False

            ' Entries are compared without regard to ASCII letter case, so or and Or match the
            ' same words.
            Dim keywordArry() As String = {"True", "False", "And", "or", "Option", "Explicit", "Implements", "Inherits", _
                                           "Overloads", "Overrides", "MustOverride", "MyBase", "Me", "MyClass", "protected", "public", _
                                           "Sub", "End", "Function", "Class", "If", "Then", "Else", "Or", _
                                           "elseif", "elseif", "<script language=""visual basic"" runat=""server"">", "Dim", "As", "Return", "New", "String", "Integer", "DateTime", "Boolean", _
                                           "For", "Each", "In", "To", "Next", "Property", "Get", "Set", "Nothing", "byVal", "byref", "While", _
                                           "Shadows", "Structure", "Module", "private", "public", "shared", "select", "order", "by", "using", _
                                           "where", "and", "or", "asc", "desc", "update", "insert", "into", "values", "create", "not", "null", _
                                           "proc", "procedure", "unique", "check", "with", "encryption", "table", "date", "time", "int", "float", "quote", "inner", "drop", "primary", _
                                           "key", "identity", "foreign", "mod", "union", "all", "distinct", "top", "strtype", "maxLen", "const", "like", _
                                           "percent", "left", "clustered", "varchar", "constraint", "default", "tinyint", "null", "char", "top", "apply", "pivot"}

            ' Only words that follow a space are inspected. A word at position 0, or one preceded
            ' by a line break instead of a space, is never checked.
            While i < .TextLength
                ' Find returns -1 once no space remains after i, which ends the scan.
                index = .Find(" ", i, RichTextBoxFinds.None)
                If index < 0 Then Exit While
                If .Text.Substring(index, 1) <> " " Then
                    i += 1
                    Continue While
                End If

                ' index now points at the first character after the space.
                index += 1
                .Select(index - 1, 1)


                'coloring keyword
                If InStr(.Text.Substring(0, index), "Shadows Sub") < 1 Then
                    ' Keyword coloring is skipped for every word once the text before it contains
                    ' Shadows Sub.
                    Dim keyword As String
                    For Each keyword In keywordArry
                        ' The outer i is reused here as the character counter; the scan position
                        ' is restored later by i = index.
                        For i = 1 To keyword.Length
                            ' A keyword that ends at the last character of the text is never
                            ' colored, because the check for a following space needs one more
                            ' character.
                            If index + i >= .TextLength Then Exit For
                            ' c1 and c2 are the ASCII case forms of the keyword character: UCase
                            ' plus 32 gives the lower-case letter and LCase minus 32 the
                            ' upper-case one, so o yields o and O.
                            Dim c1 As String = Chr(Asc(UCase(keyword.Substring(i - 1, 1))) + 32)
                            Dim c2 As String = Chr(Asc(LCase(keyword.Substring(i - 1, 1))) - 32)

                            If .Text.Substring(index + i - 1, 1) = keyword.Substring(i - 1, 1) Or .Text.Substring(index + i - 1, 1) = c1 Or .Text.Substring(index + i - 1, 1) = c2 Then
                                ' A full match also needs a space right after the keyword. So If
                                ' matches in If x, but Iff does not match.
                                If i < keyword.Length OrElse .Text.Substring(index + i, 1) = " " Then

                                    If commtFlag = False And i = keyword.Length Then
                                        'coloring keyword
                                        .SelectionStart = index
                                        ' Exactly keyword.Length characters are colored, starting
                                        ' at index.
                                        .SelectionLength = keyword.Length
                                        .SelectionColor = Color.Blue
                                    End If

                                Else
                                    Exit For
                                End If
                            Else
                                Exit For
                            End If
                        Next
                    Next

                End If

                'check the index th word
                If CheckIfComment(code, index) = True Then
                    ' A word that starts with an apostrophe colors everything from it to the end
                    ' of the text green and stops the scan, not just the rest of that line.
                    commtFlag = True
                End If

                ' Each word that contains a quote toggles stringFlag, so the first such word opens
                ' a string and the next one closes it.
                If CheckIfString(code, index) = True Then
                    If stringFlag = True Then
                        stringFlag = False
                    Else
                        stringFlag = True
                    End If
                End If


                If commtFlag = True Then
                    .Select(index, .Text.Length - index)
                    .SelectionColor = Color.Green
                    commtFlag = False
                    Exit While
                ElseIf stringFlag = True Then
                    'coloring string
                    Dim index2 As Integer = .Find("""", index, RichTextBoxFinds.None)
                    If index2 < 0 Then index2 = index
                    .Select(index - 1, index2 - index + 2)
                    .SelectionColor = Color.Maroon
                End If


                ' Moving one past index resumes the space search two characters after the last
                ' space found.
                index += 1

                i = index
            End While
            .Select(Math.Max(0, .SelectionStart - 1000), maxLen)

        End With
    End Sub
    '从 index 开始的词是否是注释
    Public Function CheckIfComment(ByVal code As RichTextBox, ByVal index As Integer) As Boolean
        ' Only the first character after the space is tested, so a comment mark inside a word is
        ' not detected.
        Return code.Text.Substring(index).StartsWith("'")
    End Function
    '从 index 开始的词里是否有字符串的引号
    Public Function CheckIfString(ByVal code As RichTextBox, ByVal index As Integer) As Boolean
        ' The word ends at the first space, carriage return or line feed; any quote inside it
        ' counts.
        Return code.Text.Substring(index).Split(" "c, vbCr, vbLf)(0).Contains("""")
    End Function
End Class
