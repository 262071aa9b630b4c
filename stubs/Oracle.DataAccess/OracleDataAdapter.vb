'Stand-in for Oracle's client library (Oracle.DataAccess.Client), which no package registry serves.
'It has only what clsOracle calls, and hands each call on to MySqlConnector, so that an Oracle job
'runs on MariaDB; dictionary.sql beside it gives that database the data-dictionary views clsOracle reads.
Imports System.Data.Common
Imports MySqlConnector

Public Class OracleDataAdapter
    Inherits DbDataAdapter

    'selectConnectionString: Data Source=//host:port/database;User Id=...;Password=...
    Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
        Dim oracle As New DbConnectionStringBuilder
        oracle.ConnectionString = selectConnectionString
        Dim source() As String = oracle("Data Source").ToString().TrimStart("/"c).Split(":"c, "/"c)
        Dim mysql As New MySqlConnectionStringBuilder
        mysql.Server = source(0)
        mysql.Port = source(1)
        mysql.Database = source(2)
        mysql.UserID = oracle("User Id")
        mysql.Password = oracle("Password")
        SelectCommand = New MySqlCommand(selectCommandText, New MySqlConnection(mysql.ConnectionString))
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then SelectCommand.Connection.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
