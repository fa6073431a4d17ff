' Stand-in for the Jet 4.0 OLE DB provider that NoClone reaches through System.Data.OleDb.
' Mono's System.Data.OleDb throws on every call and there is no Jet engine here, so these
' classes, declared in the same namespace (a source type takes precedence over System.Data's),
' hand the work on to SQLite through Mono.Data.Sqlite. Only the members NoClone calls are
' written. A .mdb file here is an SQLite database made from src/NoClone.sql; JetSql.vb turns
' Jet SQL into SQLite SQL.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Only Integer is declared here, where the OleDbType of System.Data has a member for each OLE
    ''' DB type.
    ''' </summary>
    Public Enum OleDbType
        [Integer] = 3
    End Enum

    Public Class OleDbConnection
        Inherits DbConnection

        Private mConnectionString As String
        Friend Inner As SqliteConnection
        Private Shared mFunctionsRegistered As Boolean

        Public Sub New(ByVal connectionString As String)
            mConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString() As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                mConnectionString = value
            End Set
        End Property

        ''' <summary>The database file named by "Data Source=" in the connection string.</summary>
        Public Overrides ReadOnly Property DataSource() As String
            Get
                For Each part As String In mConnectionString.Split(";"c)
                    Dim kv() As String = part.Split(New Char() {"="c}, 2)
                    If kv.Length = 2 AndAlso kv(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then Return kv(1).Trim().Replace("\", "/")
                Next
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                ' A fixed string here, where OleDbConnection returns the version that the provider
                ' reports.
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>Opens the file; like Jet, fails at once on a missing file or one that is not a database.</summary>
        Public Overrides Sub Open()
            If Inner IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            If Not mFunctionsRegistered Then
                For Each t As Type In GetType(JetFunctions).GetNestedTypes()
                    SqliteFunction.RegisterFunction(t)
                Next
                mFunctionsRegistered = True
            End If
            Dim c As New SqliteConnection("Data Source=" & FindFile(DataSource) & ";Version=3;FailIfMissing=True;")
            c.Open()
            Try
                Using cmd As New SqliteCommand("PRAGMA busy_timeout = 30000; SELECT count(*) FROM sqlite_master", c)
                    cmd.ExecuteScalar()
                End Using
            Catch
                c.Dispose()
                Throw
            End Try
            Inner = c
        End Sub

        ''' <summary>The file as it is named on disk: Jet finds a file whatever the case of its name.</summary>
        Private Shared Function FindFile(ByVal path As String) As String
            Dim folder As String = IO.Path.GetDirectoryName(path)
            If IO.Directory.Exists(folder) Then
                Dim files() As String = IO.Directory.GetFiles(folder)
                If Array.IndexOf(files, path) >= 0 Then Return path
                For Each f As String In files
                    If String.Equals(IO.Path.GetFileName(f), IO.Path.GetFileName(path), StringComparison.OrdinalIgnoreCase) Then Return f
                Next
            End If
            Throw New InvalidOperationException("Could not find file '" & path & "'.")
        End Function

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then Inner.Dispose()
            Inner = Nothing
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        ''' <summary>
        ''' Transactions always throw NotSupportedException in this stub, unlike OleDbConnection,
        ''' whose BeginTransaction starts one on the provider.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>"Tables": one row for each table and saved query, restricted by TABLE_NAME (restriction 2).</summary>
        Public Overrides Function GetSchema(ByVal collectionName As String, ByVal restrictionValues() As String) As DataTable
            ' The collection name is ignored: every call builds the Tables collection, with fewer
            ' columns and only the TABLE_NAME restriction applied. OleDbConnection returns the
            ' collection asked for and applies each restriction it is given.
            Dim dt As New DataTable("Tables")
            For Each col As String In New String() {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                dt.Columns.Add(col)
            Next
            Using cmd As New SqliteCommand("SELECT name, type FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite[_]%' ESCAPE '['", Inner)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim name As String = r.GetString(0)
                        If restrictionValues IsNot Nothing AndAlso restrictionValues.Length > 2 AndAlso restrictionValues(2) IsNot Nothing AndAlso Not name.Equals(restrictionValues(2), StringComparison.OrdinalIgnoreCase) Then Continue While
                        dt.Rows.Add(Nothing, Nothing, name, If(r.GetString(1) = "view", "VIEW", "TABLE"))
                    End While
                End Using
            End Using
            Return dt
        End Function
    End Class

    Public Class OleDbParameter
        Inherits DbParameter

        Public Overrides Property DbType As DbType
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String
        Public Overrides Property SourceColumn As String
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object
        Public Overrides Property Size As Integer

        ''' <summary>
        ''' Does nothing here, unlike OleDbParameter, where it drops a type that was set so the type
        ''' is inferred again from Value.
        ''' </summary>
        Public Overrides Sub ResetDbType()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mItems As New List(Of DbParameter)

        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer, ByVal sourceColumn As String) As OleDbParameter
            ' The OleDbType argument is ignored and DbType is always Int32, where
            ' OleDbParameterCollection sets the new parameter's type from it.
            Dim p As New OleDbParameter With {.ParameterName = name, .DbType = DbType.Int32, .Size = size, .SourceColumn = sourceColumn}
            mItems.Add(p)
            Return p
        End Function

        Public Overrides Function Add(ByVal value As Object) As Integer
            mItems.Add(CType(value, DbParameter))
            Return mItems.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            mItems.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return mItems.Contains(CType(value, DbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(mItems, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mItems.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return mItems(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return mItems(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return mItems.IndexOf(CType(value, DbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return mItems.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            mItems.Insert(index, CType(value, DbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            mItems.Remove(CType(value, DbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            mItems.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            mItems.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            mItems(index) = value
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            mItems(IndexOf(parameterName)) = value
        End Sub

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return mItems
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private mConnection As OleDbConnection
        Private ReadOnly mParameters As New OleDbParameterCollection

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            mConnection = connection
        End Sub

        Public Overrides Property CommandText As String
        ''' <summary>
        ''' Starts at 0 and is never passed on to SQLite, whereas OleDbCommand starts at 30 seconds
        ''' and hands the timeout to the provider.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Public Shadows Property Connection As OleDbConnection
            Get
                Return mConnection
            End Get
            Set(ByVal value As OleDbConnection)
                mConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mConnection
            End Get
            Set(ByVal value As DbConnection)
                mConnection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        ''' <summary>
        ''' Kept but never used when the statements run, whereas OleDbCommand runs its statements
        ''' inside the transaction set here.
        ''' </summary>
        Protected Overrides Property DbTransaction As DbTransaction

        ''' <summary>
        ''' Cancel and Prepare do nothing in this stub, where OleDbCommand asks the provider to
        ''' cancel the running command or to prepare it.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter
        End Function

        ''' <summary>The SQLite statements for this command; a saved action query is looked up by its name.</summary>
        Private Function Statements(ByRef export As JetSql.Export) As List(Of String)
            Dim sql As String = CommandText
            If CommandType = CommandType.StoredProcedure Then
                Using cmd As New SqliteCommand("SELECT Body FROM JetActionQueries WHERE Name = ?", mConnection.Inner)
                    cmd.Parameters.Add(New SqliteParameter With {.Value = CommandText})
                    sql = CStr(cmd.ExecuteScalar())
                End Using
            End If
            Return JetSql.Translate(sql, export)
        End Function

        ''' <summary>A SQLite command for one statement, with this command's values bound by position.</summary>
        Private Function Inner(ByVal sql As String) As SqliteCommand
            If mConnection Is Nothing OrElse mConnection.Inner Is Nothing Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            Dim cmd As New SqliteCommand(sql, mConnection.Inner)
            For Each p As DbParameter In mParameters
                Dim v As Object = p.Value
                If TypeOf v Is Boolean Then v = If(CBool(v), -1, 0)
                If TypeOf v Is Date Then v = JetSql.DateText(CDate(v))
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(v, DBNull.Value)})
            Next
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim export As JetSql.Export = Nothing
            Dim n As Integer = 0
            For Each s As String In Statements(export)
                Using cmd As SqliteCommand = Inner(s)
                    n = cmd.ExecuteNonQuery()
                End Using
            Next
            If export IsNot Nothing Then n = JetExport.Write(export, ExecuteOne(export.Query, CommandBehavior.Default))
            Return n
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = ExecuteReader()
                If r.Read() AndAlso r.FieldCount > 0 Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return CType(ExecuteDbDataReader(CommandBehavior.Default), OleDbDataReader)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Return CType(ExecuteDbDataReader(behavior), OleDbDataReader)
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Dim export As JetSql.Export = Nothing
            Dim list As List(Of String) = Statements(export)
            For i As Integer = 0 To list.Count - 2
                Using cmd As SqliteCommand = Inner(list(i))
                    cmd.ExecuteNonQuery()
                End Using
            Next
            Return ExecuteOne(list(list.Count - 1), behavior)
        End Function

        Private Function ExecuteOne(ByVal sql As String, ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim reader As OleDbDataReader
            Using cmd As SqliteCommand = Inner(sql)
                Using r As SqliteDataReader = cmd.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
                    reader = New OleDbDataReader(r, behavior)
                End Using
            End Using
            ' The rows are read in full, so the connection that the reader is to close closes now.
            If (behavior And CommandBehavior.CloseConnection) <> 0 Then mConnection.Close()
            Return reader
        End Function
    End Class

    ''' <summary>
    ''' The rows of a query, read in full when the command runs, so no SQLite statement stays open
    ''' (Jet lets a reader stay open while other connections write; SQLite would lock).
    ''' </summary>
    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly mNames As New List(Of String)
        Private ReadOnly mTypes As New List(Of Type)
        Private ReadOnly mDeclared As New List(Of String)
        Private ReadOnly mRows As New List(Of Object())
        Private ReadOnly mSchema As DataTable
        Private ReadOnly mRecordsAffected As Integer
        Private mRow As Integer = -1
        Private mClosed As Boolean

        Friend Sub New(ByVal r As SqliteDataReader, ByVal behavior As CommandBehavior)
            For i As Integer = 0 To r.FieldCount - 1
                mNames.Add(r.GetName(i))
                mDeclared.Add(r.GetDataTypeName(i))
            Next
            If (behavior And (CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)) <> 0 Then
                mSchema = r.GetSchemaTable()
                ' Jet reports every column but the key as nullable; a NULL written to a yes/no
                ' column becomes 0 in the table (NOT NULL ON CONFLICT REPLACE DEFAULT 0).
                For Each row As DataRow In mSchema.Rows
                    If Not True.Equals(row("IsKey")) Then row("AllowDBNull") = True
                Next
            End If
            If (behavior And CommandBehavior.SchemaOnly) = 0 Then
                While r.Read()
                    Dim values(r.FieldCount - 1) As Object
                    r.GetValues(values)
                    mRows.Add(values)
                End While
            End If
            mRecordsAffected = r.RecordsAffected
            For i As Integer = 0 To mNames.Count - 1
                Dim t As Type = Nothing
                If mSchema IsNot Nothing Then
                    t = CType(mSchema.Rows(i)("DataType"), Type)
                ElseIf mDeclared(i) <> "" Then
                    t = r.GetFieldType(i)
                End If
                ' A computed column has no declared type: its values tell it.
                If t Is Nothing OrElse t Is GetType(Object) Then
                    Dim col As Integer = i
                    Dim first As Object() = mRows.Find(Function(v) Not Convert.IsDBNull(v(col)))
                    t = If(first Is Nothing, GetType(String), first(col).GetType())
                End If
                mTypes.Add(t)
            Next
        End Sub

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return mNames.Count
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return mRows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return mRecordsAffected
            End Get
        End Property

        ''' <summary>
        ''' Only marks the reader closed, so Read and the getters still work afterwards, whereas
        ''' OleDbDataReader throws InvalidOperationException once it is closed.
        ''' </summary>
        Public Overrides Sub Close()
            mClosed = True
        End Sub

        Public Overrides Function Read() As Boolean
            mRow += 1
            Return mRow < mRows.Count
        End Function

        Public Overrides Function NextResult() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Gives Nothing unless the reader was made with KeyInfo or SchemaOnly, whereas
        ''' OleDbDataReader returns a schema table for any open reader.
        ''' </summary>
        Public Overrides Function GetSchemaTable() As DataTable
            Return mSchema
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return mNames(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Dim i As Integer = mNames.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return mTypes(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return mDeclared(ordinal)
        End Function

        ''' <summary>The value as its column's type (a yes/no column gives a Boolean), or DBNull.</summary>
        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Dim v As Object = mRows(mRow)(ordinal)
            If Convert.IsDBNull(v) OrElse v.GetType() Is mTypes(ordinal) Then Return v
            Return Convert.ChangeType(v, mTypes(ordinal), Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return Convert.IsDBNull(mRows(mRow)(ordinal))
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return CBool(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return CByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            ' Reading binary data in chunks is not supported here, and GetChars is not either,
            ' unlike OleDbDataReader, which copies the asked range into the buffer.
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return CChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return CDate(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return CDec(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return CDbl(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return CSng(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return CType(GetValue(ordinal), Guid)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return CShort(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return CInt(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return CLng(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return CStr(GetValue(ordinal))
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)

        Public Sub New(ByVal selectCommandText As String, ByVal connection As OleDbConnection)
            MyBase.SelectCommand = New OleDbCommand(selectCommandText, connection)
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            MyBase.SelectCommand = selectCommand
        End Sub

        Public Shadows Property InsertCommand As OleDbCommand
            Get
                Return CType(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            DataAdapter = adapter
        End Sub

        ''' <summary>
        ''' Empty here, so parameters keep their default type, where OleDbCommandBuilder sets each
        ''' parameter's OleDbType, precision and scale from the schema row.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal datarow As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return "@" & parameterName
        End Function

        ''' <summary>Jet's parameters are positional question marks.</summary>
        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            Dim a As OleDbDataAdapter = CType(adapter, OleDbDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler a.RowUpdating, AddressOf OnRowUpdating
            Else
                AddHandler a.RowUpdating, AddressOf OnRowUpdating
            End If
        End Sub

        Private Sub OnRowUpdating(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class
End Namespace
