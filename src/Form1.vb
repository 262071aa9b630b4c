'主窗口：选数据库并连接，选表并修改它的字段，用 clsVbnet 生成代码并着色
Public Class Form1
    Inherits Form
    ''' <summary>
    ''' Points at the "password" table of the DataSet last read, or is Nothing if that read produced
    ''' none. clsVbnetTests also assign it on the default Form1 instance before generating.
    ''' </summary>
    Public password_table As DataTable
    ''' <summary>
    ''' Replaced only after a read succeeds, so a failed connect keeps the previous tables and the
    ''' list still matches them.
    ''' </summary>
    Private ds As New DataSet
    Friend cboType As New ComboBox
    Friend txtIp As New TextBox, txtPort As New TextBox, txtUsername As New TextBox, txtPassword As New TextBox, txtDatabase As New TextBox
    Friend WithEvents btnConnect As New Button
    Friend lblMessage As New Label
    Friend WithEvents lstTables As New ListBox
    Friend grid As New DataGridView
    Friend cboMember As New ComboBox
    Friend WithEvents btnCreate As New Button
    Friend rtbCode As New RichTextBox

    Public Sub New()
        Text = "guanlianwebcut"
        ClientSize = New Size(960, 640)
        cboType.DropDownStyle = ComboBoxStyle.DropDownList
        ' These strings must match the Case labels in btnConnect_Click; any other text falls
        ' through to the Oracle reader.
        cboType.Items.AddRange(New Object() {"Access", "MSSQL", "MSSQL2005", "MySQL", "Oracle"})
        cboType.SelectedItem = "MySQL"
        txtPassword.UseSystemPasswordChar = True
        btnConnect.Text = "连接"
        lblMessage.AutoSize = True
        lblMessage.ForeColor = Color.Red
        Dim connectBar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        connectBar.Controls.Add(cboType)
        Dim names() As String = {"ip", "port", "username", "password", "database"}
        Dim fields() As TextBox = {txtIp, txtPort, txtUsername, txtPassword, txtDatabase}
        For i As Integer = 0 To names.Length - 1
            connectBar.Controls.Add(New Label With {.Text = names(i), .AutoSize = True})
            connectBar.Controls.Add(fields(i))
        Next
        connectBar.Controls.Add(btnConnect)
        connectBar.Controls.Add(lblMessage)

        lstTables.Dock = DockStyle.Left
        lstTables.Width = 180
        grid.Dock = DockStyle.Top
        grid.Height = 220
        ' Rows are the fields of one table and are bound to its DataTable, so edits such as to
        ' field_fieldtext land in ds and feed the next generation.
        grid.AllowUserToAddRows = False
        cboMember.DropDownStyle = ComboBoxStyle.DropDownList
        cboMember.Width = 240
        ' Each entry is called by name through CallByName, so it must match a clsVbnet method
        ' exactly.
        cboMember.Items.AddRange(New Object() {"createDefineVar", "createControl", "createRequest", "createCheck", _
            "create_Contrl_Check_All", "createAddEditCode", "createAddEditCode_binnay", "createEditCode_binnay", _
            "createAddEditCode_control", "createAddEditCode_control_check"})
        cboMember.SelectedIndex = 0
        btnCreate.Text = "生成"
        Dim createBar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        createBar.Controls.Add(cboMember)
        createBar.Controls.Add(btnCreate)
        rtbCode.Dock = DockStyle.Fill
        ' Docking runs from the last control in the collection to the first. connectBar takes the
        ' top and lstTables the left of the rest. grid and then createBar stack beneath, and
        ' rtbCode, listed first, fills what remains.
        Controls.AddRange(New Control() {rtbCode, createBar, grid, lstTables, connectBar})
    End Sub

    '按数据库类型建读取类，读出所有的表和字段
    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConnect.Click
        Try
            ' Late bound: all five reader classes are driven through the same member names,
            ' resolved at run time.
            Dim reader As Object
            Select Case cboType.Text
                Case "Access" : reader = New clsAccess
                Case "MSSQL" : reader = New clsMssql
                Case "MSSQL2005" : reader = New clsMssql2005
                Case "MySQL" : reader = New clsMysql
                Case Else : reader = New clsOracle
            End Select
            reader.ip = txtIp.Text
            reader.port = txtPort.Text
            reader.username = txtUsername.Text
            reader.password = txtPassword.Text
            reader.database = txtDatabase.Text
            Dim newDs As New DataSet
            ' The password table is filled before createDataset runs. ReaderTests use the same
            ' order and then expect the password table plus one field table per data table.
            reader.getAllTablesFields(newDs)
            reader.createDataset(newDs)
            ds = newDs
            password_table = ds.Tables("password")
            lstTables.Items.Clear()
            Dim table As DataTable
            For Each table In ds.Tables
                ' Reference comparison, so only the password table itself is hidden; if there is
                ' none, every table is listed.
                If table IsNot password_table Then lstTables.Items.Add(table.TableName)
            Next
            lblMessage.Text = ""
        Catch ex As Exception
            ' The reader's error text is shown as is, for example "Access denied" for a wrong
            ' MySQL password.
            lblMessage.Text = ex.Message
        End Try
    End Sub

    Private Sub lstTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstTables.SelectedIndexChanged
        grid.DataSource = ds.Tables(lstTables.Text)
    End Sub

    '用选中的 clsVbnet 函数为选中的表生成代码
    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreate.Click
        Try
            Dim gen As New clsVbnet
            gen.dt = ds.Tables(lstTables.Text)
            gen.databaseType = cboType.Text
            Select Case cboMember.Text
                Case "createDefineVar", "create_Contrl_Check_All"
                    ' These two take one Boolean; createDefineVar(True) returns whole "Dim … As …"
                    ' statements.
                    rtbCode.Text = CallByName(gen, cboMember.Text, CallType.Method, True)
                Case "createControl"
                    rtbCode.Text = gen.createControl(1, 25, 10)
                Case Else
                    ' The rest take no arguments; a name CallByName cannot find throws, and the
                    ' Catch shows its message.
                    rtbCode.Text = CallByName(gen, cboMember.Text, CallType.Method)
            End Select
            gen.colorCode(rtbCode)
            lblMessage.Text = ""
        Catch ex As Exception
            lblMessage.Text = ex.Message
        End Try
    End Sub
End Class
