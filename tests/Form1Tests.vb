'Form1 如程序运行时那样：它的默认实例、它的控件和事件处理
Public Class Form1Tests
    <Fact>
    Public Sub connects_chooses_a_table_and_writes_its_code()
        TestDatabase.create()
        ' The project's default instance, the same one clsVbnetTests assign password_table on.
        Dim f As Form1 = Global.guanlian_web_cut.My.MyProject.Forms.Form1
        f.Show()
        f.cboType.SelectedItem = "MySQL"
        f.txtIp.Text = "127.0.0.1"
        f.txtPort.Text = "3306"
        f.txtUsername.Text = "guanlian"
        f.txtDatabase.Text = "guanlian_test"
        ' A wrong password goes first, so the error must reach lblMessage and leave the table list
        ' empty.
        f.txtPassword.Text = "wrong"
        f.btnConnect.PerformClick()
        Assert.Contains("Access denied", f.lblMessage.Text)
        f.txtPassword.Text = TestDatabase.password
        f.btnConnect.PerformClick()
        Assert.Equal("", f.lblMessage.Text)

        f.lstTables.SelectedItem = "photo_table"
        ' Row 1 is title, since fields follow column order id, title, body, photo. Renaming its
        ' text changes only the label: the request key stays "title".
        f.grid.CurrentCell = f.grid.Rows(1).Cells("field_fieldtext")
        f.grid.BeginEdit(True)
        f.grid.EditingControl.Text = "标题"
        f.grid.EndEdit()

        f.cboMember.SelectedItem = "createAddEditCode"
        f.btnCreate.PerformClick()
        Assert.Contains("ActiveFieldtitle = Request.Form(""title"")" & vbCrLf, f.rtbCode.Text)
        Assert.Contains("photoBin.Write(photoMyData.BinaryData)", f.rtbCode.Text)
        Assert.Contains("rs(""body"") = ActiveFieldbody", f.rtbCode.Text)
        Assert.Contains("If photoColSize > 0 Then rs(""photo"").AppendChunk photoBin.Read(photoColSize)", f.rtbCode.Text)
        f.cboMember.SelectedItem = "createControl"
        f.btnCreate.PerformClick()
        Assert.Contains("label_text = ""标题:""", f.rtbCode.Text)
        f.rtbCode.Select(f.rtbCode.Text.IndexOf("""标题"), 1)
        ' The opening quote of a string literal is coloured maroon.
        Assert.Equal(Color.Maroon, f.rtbCode.SelectionColor)
        f.Close()
    End Sub
End Class
