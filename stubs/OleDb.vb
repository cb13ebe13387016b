' Stand-in for System.Data.OleDb, which Mono does not implement (and whose Jet provider is
' Windows-only): only the members that the flyer program calls, working on SQLite through
' Mono.Data.Sqlite. The connection takes the Jet connection string as the program builds it and
' opens the file named by its Data Source, so Flyers.mdb here is an SQLite database. "?"
' parameters bind by position; their names are ignored, as OLE DB ignores them.
Imports System.Collections.Generic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private _connection As SqliteConnection
        Public Property ConnectionString As String

        Public ReadOnly Property State() As ConnectionState
            Get
                If _connection Is Nothing Then Return ConnectionState.Closed
                Return _connection.State
            End Get
        End Property

        Friend ReadOnly Property Sqlite() As SqliteConnection
            Get
                Return _connection
            End Get
        End Property

        ''' <summary>Opens the Data Source file; a closed or disposed connection can be opened again.</summary>
        Public Sub Open()
            Dim dataSource As String = Nothing
            For Each part As String In ConnectionString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then dataSource = pair(1).Trim()
            Next
            _connection = New SqliteConnection("Data Source=" & dataSource & ";Version=3")
            _connection.Open()
        End Sub

        Public Sub Close()
            If _connection IsNot Nothing Then _connection.Dispose()
            _connection = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>Adds the next positional value; the name is not used.</summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function Prepare() As SqliteCommand
            Dim command As New SqliteCommand(CommandText, Connection.Sqlite)
            For Each value As Object In Parameters.Values
                Dim parameter As New SqliteParameter()
                parameter.Value = value
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = Prepare()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prepare().ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly _reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            _reader = reader
        End Sub

        Public Function Read() As Boolean
            Return _reader.Read()
        End Function

        ''' <summary>The named column of the current row; DBNull.Value where it is empty.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _reader(name)
            End Get
        End Property
    End Class

End Namespace
