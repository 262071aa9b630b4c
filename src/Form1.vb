Public Class Form1
    Inherits Form
    Public password_table As DataTable
End Class
