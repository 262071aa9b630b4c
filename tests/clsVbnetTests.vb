''' <summary>
''' Tests clsVbnet's generated code and colouring on a two-field photo_table built in memory with
''' addField and createFieldTables, so no database is needed. photoGenerator puts its password table
''' on the default Form1, overwriting that shared value each time.
''' </summary>
Public Class clsVbnetTests
    '表 photo_table：文本字段 title，二进制字段 photo；password 表接到程序的 Form1.password_table
    Private Function photoGenerator() As clsVbnet
        Dim ds As New DataSet
        addField(ds, "photo_table", "title", "varchar", False)
        addField(ds, "photo_table", "photo", "binary", True)
        createFieldTables(ds)
        Global.guanlian_web_cut.My.MyProject.Forms.Form1.password_table = ds.Tables("password")
        Dim gen As New clsVbnet
        gen.dt = ds.Tables("photo_table")
        Return gen
    End Function

    <Fact>
    Public Sub createAddEditCode_binnay_uploads_inserts_and_updates()
        Dim code As String = photoGenerator().createAddEditCode_binnay()
        Assert.Contains("ActiveFieldtitle = Request.Form(""title"")" & vbCrLf, code)
        Assert.Contains("photoBin.Write(photoMyData.BinaryData)", code)
        Assert.Contains("if request(""method"")= ""add"" then" & vbCrLf & "Set rs", code)
        Assert.Contains("rs.AddNew" & vbCrLf & "rs(""title"") = ActiveFieldtitle" & vbCrLf & "If photoColSize > 0 Then rs(""photo"").AppendChunk photoBin.Read(photoColSize)" & vbCrLf & "rs.Update", code)
        Assert.Contains("else" & vbCrLf & "Set rs", code)
        Assert.Contains("where id=?", code)
        ' The title value is never concatenated into SQL text; the update selects its row by
        ' "where id=?".
        Assert.DoesNotContain("ActiveFieldtitle &", code)
    End Sub

    <Fact>
    Public Sub declarations_and_the_check_are_whole_statements()
        Dim gen As clsVbnet = photoGenerator()
        ' The varchar field is declared String and the binary one Object.
        Assert.Equal("Dim ActiveFieldtitle As String" & vbCrLf & "Dim ActiveFieldphoto As Object" & vbCrLf, gen.createDefineVar(True))
        Assert.StartsWith("if check_field Then" & vbCrLf, gen.createAddEditCode_control_check())
    End Sub

    <Fact>
    Public Sub colorCode_colours_keyword_comment_and_string()
        Dim box As New RichTextBox
        Dim gen As clsVbnet = photoGenerator()
        box.Text = gen.createAddEditCode_binnay() & gen.createAddEditCode_control()
        gen.colorCode(box)
        ' The +1 tests the character after the apostrophe, inside the comment.
        box.Select(box.Text.IndexOf("'copy") + 1, 1)
        Assert.Equal(Color.Green, box.SelectionColor)
        box.Select(box.Text.IndexOf("""select"), 1)
        Assert.Equal(Color.Maroon, box.SelectionColor)
        box.Text = "x As hello "
        gen.colorCode(box)
        ' Characters 2–3 are "As", a keyword; characters 5–9 are "hello", which stays black.
        box.Select(2, 2)
        Assert.Equal(Color.Blue, box.SelectionColor)
        box.Select(5, 5)
        Assert.Equal(Color.Black, box.SelectionColor)
    End Sub
End Class
