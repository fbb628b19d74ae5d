' Stand-in for the Jet OLE DB provider (a Windows DLL): the System.Data.OleDb classes the program
' calls, handing the work to SQLite through Mono.Data.Sqlite. Data Source names the SQLite file;
' the password is not checked. Only the Jet forms found in the program's SQL are translated.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Friend Module Jet
        ' SQLite's errors reach the program as the OleDbException it catches.
        Function Traduz(Of T)(ByVal acao As Func(Of T)) As T
            Try
                Return acao()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function
    End Module

    Public Class OleDbException
        Inherits Exception
        Public ReadOnly Errors As New List(Of OleDbError)
        ' A key that is already taken comes back under Jet's number for it, 3022.
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
            Dim sqlite = TryCast(inner, SqliteException)
            Errors.Add(New OleDbError With {.SQLState = If(sqlite IsNot Nothing AndAlso sqlite.ErrorCode = SQLiteErrorCode.Constraint, "3022", "")})
        End Sub
    End Class

    Public Class OleDbError
        Public SQLState As String
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Friend ReadOnly Sqlite As New SqliteConnection
        Private texto As String = ""

        Public Sub New()
        End Sub
        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return texto
            End Get
            Set(ByVal value As String)
                texto = value
                Dim origem = Regex.Match(value, "Data Source\s*=\s*'?([^';]*)", RegexOptions.IgnoreCase).Groups(1).Value
                Sqlite.ConnectionString = "Data Source=" & origem.Replace("\"c, IO.Path.DirectorySeparatorChar) & ";FailIfMissing=True"
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        ' A missing file or one that is not a database fails here, as Jet does.
        Public Sub Open()
            Try
                Sqlite.Open()
                Using probe As New SqliteCommand("SELECT count(*) FROM sqlite_master", Sqlite)
                    probe.ExecuteScalar()
                End Using
            Catch ex As Exception
                Sqlite.Close()
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Valores As New List(Of Object)
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Valores.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public CommandText As String
        Public Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub
        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ' Jet's SQL in SQLite's words; "?" placeholders become @p0, @p1... by position.
        Friend Function ParaSqlite() As SqliteCommand
            Dim sql = Regex.Replace(CommandText, "\bSET\s+\w+\.(\w+)\s*=", "SET $1 =", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bDELETE\s+.*?\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "#(\d{1,2})/(\d{1,2})/(\d{4})#", Function(m) String.Format("'{0}-{1:00}-{2:00}'", m.Groups(3).Value, CInt(m.Groups(1).Value), CInt(m.Groups(2).Value)))
            Dim posicao As Integer = -1
            sql = Regex.Replace(sql, "'[^']*'|\?", Function(m) If(m.Value = "?", "@p" & Threading.Interlocked.Increment(posicao), m.Value))
            Dim cmd As New SqliteCommand(sql, Connection.Sqlite)
            For i As Integer = 0 To Parameters.Valores.Count - 1
                cmd.Parameters.AddWithValue("@p" & i, Parameters.Valores(i))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Traduz(Function()
                              Using cmd = ParaSqlite()
                                  Return cmd.ExecuteNonQuery()
                              End Using
                          End Function)
        End Function

        Public Function ExecuteScalar() As Object
            Return Traduz(Function()
                              Using cmd = ParaSqlite()
                                  Return cmd.ExecuteScalar()
                              End Using
                          End Function)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Friend ReadOnly Sqlite As New SqliteDataAdapter

        Public Sub New()
        End Sub
        Public Sub New(ByVal selectCommand As OleDbCommand)
            ' Unlike the real OleDbDataAdapter, which keeps the command and reads it when Fill
            ' runs, this stub translates the select command once, here. Changes made to the
            ' command's text, parameters or connection after the adapter is built are not seen by
            ' Fill.
            Sqlite.SelectCommand = selectCommand.ParaSqlite()
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Traduz(Function() Sqlite.Fill(dataSet))
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Traduz(Function() Sqlite.Fill(dataTable))
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return Traduz(Function() Sqlite.Update(dataTable))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    ' Attaching the builder lets the adapter's Update write inserts, updates and deletes.
    Public Class OleDbCommandBuilder
        Private ReadOnly construtor As SqliteCommandBuilder
        Public Sub New(ByVal adapter As OleDbDataAdapter)
            construtor = New SqliteCommandBuilder(adapter.Sqlite)
        End Sub
    End Class
End Namespace
