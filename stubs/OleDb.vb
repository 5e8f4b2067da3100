' Stand-in for System.Data.OleDb with the Jet 4.0 provider, which Mono lacks (its OleDb throws
' NotImplementedException). Compiled with the program, so these names are taken before the
' framework's. Only the members Form1 calls; the work is handed on to SQLite through
' Mono.Data.Sqlite. The database file is the one named after "Data Source=" in the Jet connection
' string, with "\" read as the path separator.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteConnection()
        Private strConnection As String = ""

        Public Property ConnectionString() As String
            Get
                Return strConnection
            End Get
            Set(ByVal value As String)
                strConnection = value
                Inner.ConnectionString = SqliteConnectionString(value)
            End Set
        End Property

        ''' <summary> Jet の接続文字列から SQLite の接続文字列を作る </summary>
        Friend Shared Function SqliteConnectionString(ByVal jet As String) As String
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = jet
            Dim path As String = CStr(b("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            Dim sb As New SqliteConnectionStringBuilder()
            sb.DataSource = path
            Return sb.ToString()
        End Function

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Friend ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Inner = New SqliteDataAdapter(selectCommandText, selectConnection.Inner)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Update(dataSet, srcTable)
        End Function
    End Class

    ''' <summary> Gives the adapter its insert, update and delete commands from its SELECT. </summary>
    Public Class OleDbCommandBuilder
        Private ReadOnly Inner As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class

    ''' <summary> Form1 declares a field of this type and never uses it. </summary>
    Public Class OleDbCommand
    End Class

End Namespace
