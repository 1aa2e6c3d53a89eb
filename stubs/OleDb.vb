' Stand-in for System.Data.OleDb, compiled into units.exe. Mono does not implement OLE DB and the
' Jet provider is Windows-only, so these classes hand the program's data work to SQLite through
' Mono.Data.Sqlite. They hold only the members that the program calls, plus what IDbCommand needs.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Opens the SQLite file that "data source" names in a Jet connection string.
    ''' </summary>
    Public Class OleDbConnection
        Friend ReadOnly Sqlite As New SqliteConnection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' The "data source" value is trimmed and its backslashes are read as path separators.
        ''' </summary>
        Public WriteOnly Property ConnectionString As String
            Set(ByVal value As String)
                ' Unlike the public OleDbConnection, whose ConnectionString can be read back, this
                ' one can only be set, and every keyword other than data source, Provider
                ' included, is dropped.
                Dim file As String = ""
                For Each part As String In value.Split(";"c)
                    Dim pair() As String = part.Split(New Char() {"="c}, 2)
                    If pair.Length = 2 AndAlso pair(0).Trim().ToLowerInvariant() = "data source" Then
                        file = pair(1).Trim().Replace("\"c, "/"c)
                    End If
                Next
                Dim builder As New SqliteConnectionStringBuilder()
                builder.DataSource = file
                Sqlite.ConnectionString = builder.ConnectionString
            End Set
        End Property

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    ''' <summary>
    ''' '?' placeholders bind by position, in the order that the parameters are added. Each one
    ''' outside quotes is numbered (:p1, :p2, ...) for SQLite, which binds parameters by name.
    ''' </summary>
    Public Class OleDbCommand
        Implements IDbCommand
        Private ReadOnly Sqlite As New SqliteCommand()
        Private ReadOnly owner As OleDbConnection

        Public Sub New(ByVal query As String, ByVal connection As OleDbConnection)
            Dim numbered As New Text.StringBuilder()
            Dim quoted As Boolean = False
            Dim position As Integer = 0
            For Each character As Char In query
                If character = "'"c Then quoted = Not quoted
                If character = "?"c AndAlso Not quoted Then
                    position += 1
                    numbered.Append(OleDbParameterCollection.Placeholder(position))
                Else
                    numbered.Append(character)
                End If
            Next
            Sqlite.CommandText = numbered.ToString()
            ' A Nothing connection throws NullReferenceException here, whereas the public
            ' OleDbCommand accepts Nothing and lets Connection be set later.
            Sqlite.Connection = connection.Sqlite
            owner = connection
        End Sub

        ''' <summary>
        ''' This is read-only here, whereas the public OleDbCommand.Connection can also be set.
        ''' </summary>
        Public ReadOnly Property Connection As OleDbConnection
            Get
                Return owner
            End Get
        End Property

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return New OleDbParameterCollection(Sqlite.Parameters)
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Sqlite.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer Implements IDbCommand.ExecuteNonQuery
            Return Sqlite.ExecuteNonQuery()
        End Function

        Private ReadOnly Property Command As IDbCommand
            Get
                Return Sqlite
            End Get
        End Property

        Private Property CommandText As String Implements IDbCommand.CommandText
            Get
                Return Command.CommandText
            End Get
            Set(ByVal value As String)
                Command.CommandText = value
            End Set
        End Property

        Private Property CommandTimeout As Integer Implements IDbCommand.CommandTimeout
            Get
                Return Command.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Command.CommandTimeout = value
            End Set
        End Property

        Private Property CommandType As CommandType Implements IDbCommand.CommandType
            Get
                Return Command.CommandType
            End Get
            Set(ByVal value As CommandType)
                Command.CommandType = value
            End Set
        End Property

        Private Property DbConnection As IDbConnection Implements IDbCommand.Connection
            Get
                Return Command.Connection
            End Get
            Set(ByVal value As IDbConnection)
                Command.Connection = value
            End Set
        End Property

        Private ReadOnly Property DbParameters As IDataParameterCollection Implements IDbCommand.Parameters
            Get
                Return Command.Parameters
            End Get
        End Property

        Private Property Transaction As IDbTransaction Implements IDbCommand.Transaction
            Get
                Return Command.Transaction
            End Get
            Set(ByVal value As IDbTransaction)
                Command.Transaction = value
            End Set
        End Property

        Private Property UpdatedRowSource As UpdateRowSource Implements IDbCommand.UpdatedRowSource
            Get
                Return Command.UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                Command.UpdatedRowSource = value
            End Set
        End Property

        Private Sub Cancel() Implements IDbCommand.Cancel
            Command.Cancel()
        End Sub

        Private Sub Prepare() Implements IDbCommand.Prepare
            Command.Prepare()
        End Sub

        Private Function CreateParameter() As IDbDataParameter Implements IDbCommand.CreateParameter
            Return Command.CreateParameter()
        End Function

        Private Function DbExecuteReader() As IDataReader Implements IDbCommand.ExecuteReader
            Return Command.ExecuteReader()
        End Function

        Private Function DbExecuteReader(ByVal behavior As CommandBehavior) As IDataReader Implements IDbCommand.ExecuteReader
            Return Command.ExecuteReader(behavior)
        End Function

        Private Function ExecuteScalar() As Object Implements IDbCommand.ExecuteScalar
            Return Command.ExecuteScalar()
        End Function

        Private Sub Dispose() Implements IDisposable.Dispose
            Command.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Sqlite As SqliteParameterCollection

        Friend Sub New(ByVal parameters As SqliteParameterCollection)
            Sqlite = parameters
        End Sub

        Friend Shared Function Placeholder(ByVal position As Integer) As String
            Return ":p" & position
        End Function

        ''' <summary>
        ''' As in OLE DB the name is not used: the n-th parameter added fills the n-th '?'.
        ''' </summary>
        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As SqliteParameter
            ' This returns a SqliteParameter where the public method returns an OleDbParameter, so
            ' OleDbParameter members cannot be used on the result.
            Return Sqlite.AddWithValue(Placeholder(Sqlite.Count + 1), value)
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Sqlite As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Sqlite = reader
        End Sub

        Public Function Read() As Boolean
            Return Sqlite.Read()
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Sqlite.HasRows
            End Get
        End Property

        Public Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return Sqlite.IsDBNull(ordinal)
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return Sqlite(ordinal)
            End Get
        End Property

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Fill is DbDataAdapter's own: it opens a closed connection and closes it again afterwards.
    ''' </summary>
    Public Class OleDbDataAdapter
        Inherits Common.DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal query As String, ByVal connection As OleDbConnection)
            SelectCommand = New SqliteCommand(query, connection.Sqlite)
        End Sub
    End Class

End Namespace
