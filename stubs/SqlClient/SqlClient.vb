' A stand-in for SQL Server's System.Data.SqlClient, with only the members the project calls.
' The connection string keeps SQL Server's form; Database= (or Initial Catalog=) names a SQLite
' file, which Microsoft.Data.Sqlite opens. Each command's T-SQL is rewritten by TSql first.
Imports System.Data.Common
Imports Microsoft.Data.Sqlite

Namespace System.Data.SqlClient

    Public Class SqlConnection
        Inherits DbConnection

        Friend Inner As SqliteConnection
        Private _connectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Dim b As New DbConnectionStringBuilder With {.ConnectionString = _connectionString}
                Dim file As Object = Nothing
                If Not b.TryGetValue("Database", file) Then b.TryGetValue("Initial Catalog", file)
                Return CStr(file)
            End Get
        End Property

        ''' <summary>
        ''' Gives the database file, where the real SqlConnection gives the server named by Data
        ''' Source or Server.
        ''' </summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Database
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' Returns "SQLite " even while closed, whereas the real property throws
                ' InvalidOperationException on a closed connection.
                Return "SQLite " & If(Inner Is Nothing, "", Inner.ServerVersion)
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, Inner.State)
            End Get
        End Property

        Public Overrides Sub Open()
            ' Server, User ID and Password are never read. Only a missing Database fails here,
            ' whereas the real class throws this only for an empty connection string.
            If String.IsNullOrEmpty(Database) Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            Try
                ' A second Open replaces Inner with a new connection, whereas the real class
                ' throws InvalidOperationException for a connection that is not closed.
                Inner = New SqliteConnection("Data Source=" & Database & ";Pooling=False")
                Inner.Open()
                Using c As SqliteCommand = Inner.CreateCommand()
                    c.CommandText = "PRAGMA journal_mode=WAL; PRAGMA busy_timeout=10000;"
                    c.ExecuteNonQuery()
                End Using
                TSql.Register(Inner)
            Catch ex As SqliteException
                Throw New SqlException(ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Inner IsNot Nothing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            ' The real method switches the open connection to another database.
            Throw New NotSupportedException()
        End Sub

        Public Shadows Function BeginTransaction() As SqlTransaction
            ' Before Open, Inner is Nothing and this throws NullReferenceException, whereas the
            ' real class throws InvalidOperationException.
            Return New SqlTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            ' The isolation level is ignored, unlike the real class, which starts the transaction
            ' at the requested level.
            Return BeginTransaction()
        End Function

        Public Shadows Function CreateCommand() As SqlCommand
            Return New SqlCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function
    End Class

    Public Class SqlTransaction
        Inherits DbTransaction

        Friend ReadOnly Inner As SqliteTransaction
        Private ReadOnly _connection As SqlConnection

        Friend Sub New(connection As SqlConnection, inner As SqliteTransaction)
            _connection = connection
            Me.Inner = inner
        End Sub

        Public Shadows ReadOnly Property Connection As SqlConnection
            Get
                Return _connection
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

    Public Class SqlCommand
        Inherits DbCommand

        Private ReadOnly _parameters As New SqlParameterCollection
        Public Shadows Property Connection As SqlConnection
        Public Shadows Property Transaction As SqlTransaction
        Public Overrides Property CommandText As String = ""
        ''' <summary>
        ''' Never read, so no timeout is enforced, while the real command gives up after this many
        ''' seconds.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(cmdText As String, connection As SqlConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub New(cmdText As String, connection As SqlConnection, transaction As SqlTransaction)
            Me.New(cmdText, connection)
            Me.Transaction = transaction
        End Sub

        Public Shadows ReadOnly Property Parameters As SqlParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Connection
            End Get
            Set(value As DbConnection)
                Connection = CType(value, SqlConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Transaction
            End Get
            Set(value As DbTransaction)
                Transaction = CType(value, SqlTransaction)
            End Set
        End Property

        ''' <summary>The SQLite command: the text rewritten, the parameters named in lower case and stored as SQLite keeps them.</summary>
        Private Function Build() As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            Dim c As SqliteCommand = Connection.Inner.CreateCommand()
            c.CommandText = TSql.Translate(CommandText)
            If Transaction IsNot Nothing Then c.Transaction = Transaction.Inner
            For Each p As SqlParameter In _parameters
                Dim name As String = p.ParameterName.ToLowerInvariant()
                If Not name.StartsWith("@") Then name = "@" & name
                If p.Value Is Nothing Then Throw New SqlException("The parameterized query expects the parameter '" & p.ParameterName & "', which was not supplied.")
                ' Direction is never read, so Output and ReturnValue parameters are not filled
                ' back as the real class fills them.
                If Not c.Parameters.Contains(name) Then c.Parameters.AddWithValue(name, TSql.Stored(p.Converted()))
            Next
            Return c
        End Function

        Public Shadows Function ExecuteReader() As SqlDataReader
            Try
                Return New SqlDataReader(Build().ExecuteReader())
            Catch ex As SqliteException
                Throw New SqlException(ex)
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            ' behavior is ignored, so CommandBehavior.CloseConnection and the like have no effect,
            ' unlike the real class.
            Return ExecuteReader()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Try
                Using c As SqliteCommand = Build()
                    Return c.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New SqlException(ex)
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As SqlDataReader = ExecuteReader()
                If r.Read() AndAlso r.FieldCount > 0 Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqlParameter()
        End Function
    End Class

    Public Class SqlParameter
        Inherits DbParameter

        Private _sqlDbType As SqlDbType
        Private _typed As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Value As Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        ''' <summary>
        ''' Size is kept but never used, so long strings are not cut to Size as the real class cuts
        ''' them.
        ''' </summary>
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean

        Public Sub New()
        End Sub

        Public Sub New(parameterName As String, value As Object)
            Me.ParameterName = parameterName
            ' No type is inferred, so the value goes on as given, whereas the real class sets
            ' SqlDbType from the value's type.
            Me.Value = value
        End Sub

        Public Sub New(parameterName As String, dbType As SqlDbType)
            Me.ParameterName = parameterName
            SqlDbType = dbType
        End Sub

        Public Sub New(parameterName As String, dbType As SqlDbType, size As Integer)
            Me.New(parameterName, dbType)
            Me.Size = size
        End Sub

        Public Property SqlDbType As SqlDbType
            Get
                Return _sqlDbType
            End Get
            Set(value As SqlDbType)
                _sqlDbType = value
                _typed = True
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from SqlDbType, so setting either leaves the other unchanged, while the real
        ''' class keeps them in step.
        ''' </summary>
        Public Overrides Property DbType As DbType = DbType.Object

        Public Overrides Sub ResetDbType()
            _typed = False
        End Sub

        ''' <summary>The value converted to the parameter's type, as SqlClient converts it before sending.</summary>
        Friend Function Converted() As Object
            If Not _typed OrElse TypeOf Value Is DBNull Then Return Value
            Dim target As Type
            Select Case _sqlDbType
                Case SqlDbType.Int, SqlDbType.SmallInt, SqlDbType.TinyInt : target = GetType(Integer)
                Case SqlDbType.BigInt : target = GetType(Long)
                Case SqlDbType.Decimal, SqlDbType.Money, SqlDbType.SmallMoney : target = GetType(Decimal)
                Case SqlDbType.Float, SqlDbType.Real : target = GetType(Double)
                Case SqlDbType.Bit : target = GetType(Boolean)
                Case SqlDbType.DateTime, SqlDbType.SmallDateTime, SqlDbType.Date, SqlDbType.DateTime2 : target = GetType(DateTime)
                Case SqlDbType.Binary, SqlDbType.VarBinary, SqlDbType.Image : Return Value
                Case Else : target = GetType(String)
            End Select
            Try
                Return Convert.ChangeType(Value, target)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException
                Throw New InvalidCastException("Failed to convert parameter value from a " & Value.GetType().Name & " to a " & target.Name & ".", ex)
            End Try
        End Function
    End Class

    Public Class SqlParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of SqlParameter)

        Public Overloads Function Add(value As SqlParameter) As SqlParameter
            _items.Add(value)
            ' The same parameter may be added twice, whereas the real collection throws
            ' ArgumentException for one that is already contained.
            Return value
        End Function

        Public Overloads Overrides Function Add(value As Object) As Integer
            Add(CType(value, SqlParameter))
            Return _items.Count - 1
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As SqlParameter
            Return Add(New SqlParameter(parameterName, value))
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each p As SqlParameter In values
                Add(p)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _items
            End Get
        End Property

        Public Overrides Function Contains(value As Object) As Boolean
            Return _items.Contains(TryCast(value, SqlParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _items.IndexOf(TryCast(value, SqlParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _items.Insert(index, CType(value, SqlParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _items.Remove(TryCast(value, SqlParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            ' A name that is not present gives index -1 and ArgumentOutOfRangeException, whereas
            ' the real class throws IndexOutOfRangeException.
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return _items(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _items(index) = CType(value, SqlParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _items(IndexOf(parameterName)) = CType(value, SqlParameter)
        End Sub
    End Class

    ''' <summary>Reads SQLite's rows, giving each value the type of its column's declared SQL Server type.</summary>
    Public Class SqlDataReader
        Inherits DbDataReader

        Private ReadOnly _inner As SqliteDataReader
        Private _types As Type()

        Friend Sub New(inner As SqliteDataReader)
            _inner = inner
            ReadTypes()
        End Sub

        Private Sub ReadTypes()
            ReDim _types(_inner.FieldCount - 1)
            For i As Integer = 0 To _inner.FieldCount - 1
                _types(i) = TSql.ClrType(_inner.GetDataTypeName(i))
            Next
        End Sub

        Public Overrides Function Read() As Boolean
            Try
                Return _inner.Read()
            Catch ex As SqliteException
                Throw New SqlException(ex)
            End Try
        End Function

        Public Overrides Function NextResult() As Boolean
            Try
                If Not _inner.NextResult() Then Return False
            Catch ex As SqliteException
                Throw New SqlException(ex)
            End Try
            ReadTypes()
            Return True
        End Function

        Public Overrides Sub Close()
            _inner.Close()
        End Sub

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return TSql.Typed(_inner.GetValue(ordinal), _types(ordinal))
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            For i As Integer = 0 To FieldCount - 1
                If String.Equals(GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return If(_types(ordinal), GetType(Object))
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _inner.GetName(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return _inner.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return _inner.IsDBNull(ordinal)
        End Function

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _inner.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _inner.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _inner.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _inner.RecordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            ' Convert lets an integer 1 read as True, whereas the real Get methods throw
            ' InvalidCastException unless the column holds that type.
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return _inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return _inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return CDate(TSql.Typed(_inner.GetValue(ordinal), GetType(DateTime)))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return _inner.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function
    End Class

    Public Class SqlDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As SqlCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As SqlConnection)
            SelectCommand = New SqlCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand As SqlCommand
            Get
                Return CType(MyBase.SelectCommand, SqlCommand)
            End Get
            Set(value As SqlCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

    Public Class SqlException
        Inherits DbException

        Friend Sub New(message As String)
            MyBase.New(message)
        End Sub

        Friend Sub New(inner As SqliteException)
            ' Only a message and the SQLite exception are carried; the real class's Number, Errors
            ' and State are absent.
            MyBase.New(inner.Message, inner)
        End Sub
    End Class

End Namespace
