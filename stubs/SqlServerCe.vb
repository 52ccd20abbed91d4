' Stand-in for System.Data.SqlServerCe (SQL Server Compact) on the phone: the members that
' 1HandSms calls, handed on to SQLite through Mono.Data.Sqlite. A unique-key violation surfaces
' as native error 25016, as SQL Server Compact reports it.
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    ''' <summary>
    ''' The stub drops every connection-string keyword except Data Source, while SQL Server Compact
    ''' also takes keywords such as Password.
    ''' </summary>
    Public Class SqlCeConnection
        Implements IDisposable
        Friend ReadOnly Inner As SqliteConnection

        Public Sub New()
            Inner = New SqliteConnection()
        End Sub

        ''' <summary>Only the Data Source is taken; its Windows path is turned into this system's.</summary>
        Public Sub New(ByVal connectionString As String)
            Dim source As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().ToLower() = "data source" Then source = pair(1).Trim()
            Next
            source = source.Replace("\", IO.Path.DirectorySeparatorChar)
            Inner = New SqliteConnection("Data Source=" & source & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Try
                Inner.Open()
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function CreateCommand() As SqlCeCommand
            Return New SqlCeCommand("", Me)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeCommand
        Implements IDisposable
        Private ReadOnly inner As SqliteCommand
        Private ReadOnly parameterList As New List(Of SqlCeParameter)

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            inner = New SqliteCommand(commandText, connection.Inner)
        End Sub

        Public Property CommandText() As String
            Get
                Return inner.CommandText
            End Get
            Set(ByVal value As String)
                inner.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters() As List(Of SqlCeParameter)
            Get
                Return parameterList
            End Get
        End Property

        Private Sub BindParameters()
            inner.Parameters.Clear()
            For Each p As SqlCeParameter In parameterList
                inner.Parameters.AddWithValue(p.ParameterName, p.Value)
            Next
        End Sub

        Public Function ExecuteScalar() As Object
            Try
                BindParameters()
                Dim result As Object = inner.ExecuteScalar()
                ' A NULL first column gives Nothing here, whereas SqlCeCommand.ExecuteScalar, like
                ' other ADO.NET commands, gives DBNull.Value.
                If TypeOf result Is DBNull Then Return Nothing
                Return result
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Try
                BindParameters()
                Return New SqlCeDataReader(inner.ExecuteReader())
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                BindParameters()
                Return inner.ExecuteNonQuery()
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeDataReader
        Implements IDisposable
        Private ReadOnly inner As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            inner = reader
        End Sub

        Public Function Read() As Boolean
            Return inner.Read()
        End Function

        ''' <summary>
        ''' Columns can only be read by name here, while SqlCeDataReader also takes a column
        ''' ordinal.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return inner.Item(name)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeParameter
        Public ReadOnly ParameterName As String
        Public ReadOnly Value As Object

        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub
    End Class

    Public Class SqlCeException
        Inherits Exception
        Private ReadOnly errorList As New SqlCeErrorCollection

        Friend Sub New(ByVal cause As SqliteException)
            MyBase.New(cause.Message)
            errorList.Add(New SqlCeError(cause))
        End Sub

        Public ReadOnly Property Errors() As SqlCeErrorCollection
            Get
                Return errorList
            End Get
        End Property
    End Class

    Public Class SqlCeErrorCollection
        Inherits List(Of SqlCeError)
    End Class

    Public Class SqlCeError
        ''' <summary>SQL Server Compact's number for a duplicate value in a unique index.</summary>
        Private Const DuplicateKey As Integer = 25016
        Public ReadOnly HResult As Integer
        Public ReadOnly Message As String
        Public ReadOnly NativeError As Integer
        Public ReadOnly Source As String = "SQL Server Compact stand-in (SQLite)"
        Public ReadOnly NumericErrorParameters As Integer() = New Integer(2) {}
        Public ReadOnly ErrorParameters As String() = New String() {"", "", ""}

        Friend Sub New(ByVal cause As SqliteException)
            ' HResult holds SQLite's result code, and every error other than a unique-key
            ' violation keeps that code as NativeError, unlike SQL Server Compact's own HRESULTs
            ' and native numbers.
            HResult = cause.ErrorCode
            Message = cause.Message
            If cause.ErrorCode = SQLiteErrorCode.Constraint AndAlso cause.Message.Contains("UNIQUE") Then
                NativeError = DuplicateKey
            Else
                NativeError = cause.ErrorCode
            End If
        End Sub
    End Class

End Namespace
