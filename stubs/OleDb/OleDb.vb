' A stand-in for the Jet provider of System.Data.OleDb, with only the members the project calls.
' Data Source= names the file, which is opened as a SQLite database through the SqlClient stand-in.
Imports System.Data.Common
Imports System.Data.SqlClient

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As New SqlConnection
        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            ' Only Data Source is read and any Provider keyword is ignored, whereas the real
            ' OleDbConnection fails when no provider is named.
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Dim file As String = CStr(b("Data Source"))
            ' As Jet: a folder that does not exist gives "not a valid path", a missing file "Could not find file".
            If file <> "" AndAlso Not IO.Directory.Exists(IO.Path.GetDirectoryName(IO.Path.GetFullPath(file))) Then Throw New IO.DirectoryNotFoundException("'" & file & "' is not a valid path.  Make sure that the path name is spelled correctly and that you are connected to the server on which the file resides.")
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            Inner.ConnectionString = "Database=" & file
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly _inner As SqlCommand

        Public Sub New(cmdText As String, connection As OleDbConnection)
            ' A Nothing connection throws NullReferenceException here, while the real OleDbCommand
            ' accepts one and fails only when the command is executed.
            _inner = New SqlCommand(cmdText, connection.Inner)
        End Sub

        Public Function ExecuteScalar() As Object
            Return _inner.ExecuteScalar()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(_inner.ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly _inner As SqlDataReader

        Friend Sub New(inner As SqlDataReader)
            _inner = inner
        End Sub

        Public Function Read() As Boolean
            Return _inner.Read()
        End Function

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return _inner(name)
            End Get
        End Property

        Public Sub Close()
            _inner.Close()
        End Sub
    End Class

End Namespace
