' Stand-in for System.Data.OleDb (Jet 4.0 provider): the same classes, handing the work to SQLite through Mono.Data.Sqlite.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Data.Common
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' The library's OleDbException has no public constructor and fills an Errors collection from
    ''' the provider. This stub builds it directly and carries only a message, an HResult and the
    ''' inner exception.
    ''' </summary>
    Public NotInheritable Class OleDbException
        Inherits DbException
        Friend Const TableNotFound As Integer = -2147217865
        Public Sub New(ByVal message As String, ByVal code As Integer, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
            HResult = code
        End Sub
        ''' <summary>
        ''' Only a SQLite "no such table" error gets its own HResult. Every other SQLite failure
        ''' shares one code and keeps just the last line of the SQLite message, so callers cannot
        ''' tell other Jet error kinds apart.
        ''' </summary>
        Friend Shared Function From(ByVal ex As Exception) As Exception
            If TypeOf ex Is OleDbException OrElse Not TypeOf ex Is SqliteException Then Return ex
            Dim msg As String = ex.Message.Replace(vbCr, "").Split(New Char() {vbLf(0)}, StringSplitOptions.RemoveEmptyEntries).Last()
            Dim m As Match = Regex.Match(msg, "no such table: (\S+)")
            If m.Success Then Return New OleDbException("Das Microsoft Jet-Datenbankmodul findet die Eingabetabelle oder Abfrage '" & m.Groups(1).Value & "' nicht.", TableNotFound, ex)
            Return New OleDbException(msg, -2147467259, ex)
        End Function
    End Class

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Private _cs As String = ""
        Friend Inner As SqliteConnection

        ''' <summary>
        ''' The Jet-style SQL functions FORMAT, SPACE, STR, LCASE and CDATE are registered with
        ''' SQLite only here, when this type is first used.
        ''' </summary>
        Shared Sub New()
            For Each t As Type In New Type() {GetType(JetFormat), GetType(JetSpace), GetType(JetStr), GetType(JetLCase), GetType(JetCDate)}
                SqliteFunction.RegisterFunction(t)
            Next
        End Sub
        Public Sub New()
        End Sub
        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _cs
            End Get
            Set(ByVal value As String)
                _cs = If(value, "")
            End Set
        End Property
        Private Function Part(ByVal key As String) As String
            For Each p As String In _cs.Split(";"c)
                Dim i As Integer = p.IndexOf("="c)
                If i > 0 AndAlso String.Equals(p.Substring(0, i).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return p.Substring(i + 1).Trim().Trim(""""c)
            Next
            Return ""
        End Function
        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Part("Data Source")
            End Get
        End Property
        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' This is a fixed value, never read from the database file, unlike the library,
                ' which reports the provider's version.
                Return "04.00.0000"
            End Get
        End Property
        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Inner IsNot Nothing AndAlso Inner.State = ConnectionState.Open Then Return ConnectionState.Open
                Return ConnectionState.Closed
            End Get
        End Property

        Friend Shared Function FilePath(ByVal path As String) As String
            If IO.Path.DirectorySeparatorChar = "\"c Then Return path
            path = path.Replace("\"c, "/"c)
            If IO.File.Exists(path) OrElse Not path.StartsWith("/") Then Return path
            Dim cur As String = "/"
            For Each part As String In path.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim nxt As String = IO.Path.Combine(cur, part)
                If Not IO.File.Exists(nxt) AndAlso Not IO.Directory.Exists(nxt) AndAlso IO.Directory.Exists(cur) Then
                    For Each e As String In IO.Directory.GetFileSystemEntries(cur)
                        If String.Equals(IO.Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase) Then nxt = e : Exit For
                    Next
                End If
                cur = nxt
            Next
            Return cur
        End Function

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("Die Verbindung ist bereits geöffnet.")
            ' Only the Data Source key is read, and Provider and every other key are ignored,
            ' while the library rejects a string without Provider. FilePath maps a Windows path to
            ' the local file system, matching each missing path segment case-insensitively.
            Dim file As String = FilePath(DataSource)
            If file = "" OrElse Not IO.File.Exists(file) Then
                Throw New OleDbException("Die Datei '" & DataSource & "' wurde nicht gefunden.", -2147467259)
            End If
            Inner = New SqliteConnection("Data Source=" & file & ";FailIfMissing=True;Default Timeout=30")
            Try
                Inner.Open()
            Catch ex As Exception
                Inner = Nothing
                Throw OleDbException.From(ex)
            End Try
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub
        Public Overrides Sub Close()
            If Inner Is Nothing Then Return
            Inner.Close()
            Inner.Dispose()
            Inner = Nothing
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub
        ''' <summary>
        ''' Transactions are not available in this stub, unlike the library, where BeginTransaction
        ''' starts a Jet transaction.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function
        ''' <summary>
        ''' Only the Tables schema works here, with four of the library's columns. Catalog and
        ''' schema are always DBNull, and restrictions 0 and 1 are ignored. Each row is typed TABLE
        ''' or VIEW, while Jet also reports ACCESS TABLE and SYSTEM TABLE rows.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions() As Object) As DataTable
            If schema <> OleDbSchemaGuid.Tables Then Throw New NotSupportedException()
            Dim t As New DataTable("Tables")
            For Each c As String In New String() {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                t.Columns.Add(c, GetType(String))
            Next
            Using r As OleDbDataReader = New OleDbCommand("SELECT name, CASE WHEN type = 'view' THEN 'VIEW' ELSE 'TABLE' END FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' ORDER BY name", Me).ExecuteReader()
                While r.Read()
                    Dim typ As Object = If(restrictions IsNot Nothing AndAlso restrictions.Length > 3, restrictions(3), Nothing)
                    Dim name As Object = If(restrictions IsNot Nothing AndAlso restrictions.Length > 2, restrictions(2), Nothing)
                    If (typ Is Nothing OrElse String.Equals(typ.ToString(), r.GetString(1), StringComparison.OrdinalIgnoreCase)) AndAlso (name Is Nothing OrElse String.Equals(name.ToString(), r.GetString(0), StringComparison.OrdinalIgnoreCase)) Then t.Rows.Add(DBNull.Value, DBNull.Value, r.GetString(0), r.GetString(1))
                End While
            End Using
            Return t
        End Function
        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        ''' <summary>
        ''' Only this GUID exists here, while the library class defines many more schema GUIDs.
        ''' </summary>
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Private _con As OleDbConnection
        Private ReadOnly _pars As New OleDbParameterCollection
        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' CommandType is stored but never read, so every command runs as SQL text, unlike the
        ''' library, which also handles StoredProcedure and TableDirect.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Protected Overrides Property DbTransaction As DbTransaction

        Public Sub New()
        End Sub
        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub
        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            _con = connection
        End Sub

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _con
            End Get
            Set(ByVal value As OleDbConnection)
                _con = value
            End Set
        End Property
        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _con
            End Get
            Set(ByVal value As DbConnection)
                _con = CType(value, OleDbConnection)
            End Set
        End Property
        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _pars
            End Get
        End Property
        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _pars
            End Get
        End Property
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function
        ''' <summary>
        ''' Prepare and Cancel do nothing in this stub.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Parameters are bound only by position. Their names, DbType, Size and Direction are
        ''' ignored, so output parameters are never filled. A Nothing value is sent as SQL NULL.
        ''' </summary>
        Private Function Prepared() As SqliteCommand
            If _con Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Die Connection-Eigenschaft wurde nicht initialisiert.")
            If _con.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader erfordert eine geöffnete und verfügbare Connection. Der aktuelle Status der Verbindung ist Geschlossen.")
            Dim c As SqliteCommand = _con.Inner.CreateCommand()
            c.CommandText = JetSql.Translate(CommandText)
            c.CommandTimeout = CommandTimeout
            For Each p As OleDbParameter In _pars
                Dim v As Object = p.Value
                If v Is Nothing Then v = DBNull.Value
                c.Parameters.Add(New SqliteParameter With {.Value = v})
            Next
            Return c
        End Function
        Public Overrides Function ExecuteNonQuery() As Integer
            Using c As SqliteCommand = Prepared()
                Try
                    Return c.ExecuteNonQuery()
                Catch ex As Exception
                    Throw OleDbException.From(ex)
                End Try
            End Using
        End Function
        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function
        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Using c As SqliteCommand = Prepared()
                Try
                    Using r As SqliteDataReader = c.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
                        ' The OleDbDataReader constructor reads the whole result into memory
                        ' before this returns. So only the first result of a batch is kept, and
                        ' NextResult always gives False, unlike the library's streaming reader.
                        Return New OleDbDataReader(r, behavior, If((behavior And CommandBehavior.CloseConnection) <> 0, _con, Nothing))
                    End Using
                Catch ex As Exception
                    Throw OleDbException.From(ex)
                End Try
            End Using
        End Function
        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function
        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = ExecuteReader()
                If r.Read() Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function
    End Class

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader
        Private ReadOnly _names() As String
        Private ReadOnly _types() As Type
        Private ReadOnly _rows As New List(Of Object())
        Private ReadOnly _schema As DataTable
        Private ReadOnly _affected As Integer
        Private _con As OleDbConnection
        Private _pos As Integer = -1
        Private _closed As Boolean

        Friend Sub New(ByVal r As SqliteDataReader, ByVal behavior As CommandBehavior, ByVal closeCon As OleDbConnection)
            _con = closeCon
            Dim n As Integer = r.FieldCount
            ReDim _names(n - 1) : ReDim _types(n - 1)
            Dim decl(n - 1) As String
            For i As Integer = 0 To n - 1
                _names(i) = r.GetName(i)
                decl(i) = r.GetDataTypeName(i)
                ' Column types come from the declared SQLite type through JetType. An expression
                ' column with no declared type is guessed from its values once all rows are read.
                _types(i) = JetSql.JetType(decl(i))
            Next
            If (behavior And (CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)) <> 0 Then _schema = r.GetSchemaTable()
            If (behavior And CommandBehavior.SchemaOnly) = 0 Then
                While r.Read()
                    Dim row(n - 1) As Object
                    For i As Integer = 0 To n - 1
                        Try
                            row(i) = r.GetValue(i)
                        Catch ex As FormatException
                            row(i) = r.GetString(i)
                        End Try
                    Next
                    _rows.Add(row)
                End While
            End If
            _affected = r.RecordsAffected
            For i As Integer = 0 To n - 1
                If _types(i) Is Nothing Then _types(i) = Guess(i)
                For Each row As Object() In _rows
                    row(i) = JetSql.Convert(row(i), _types(i))
                Next
                If _schema IsNot Nothing AndAlso i < _schema.Rows.Count Then _schema.Rows(i)("DataType") = _types(i)
            Next
        End Sub
        ''' <summary>
        ''' Integers that fit in 32 bits count as Integer. For example, 3 and 5000000000 give Long;
        ''' 3 and 2.5 give Double; 3 and 'x' give String; an all-null column gives String. The
        ''' library instead reports the type Jet assigns to the expression.
        ''' </summary>
        Private Function Guess(ByVal i As Integer) As Type
            Dim t As Type = Nothing
            For Each row As Object() In _rows
                Dim v As Object = row(i)
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                Dim vt As Type = v.GetType()
                If vt Is GetType(Long) AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then vt = GetType(Integer)
                If t Is Nothing OrElse t Is vt Then
                    t = vt
                ElseIf (t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Double)) AndAlso (vt Is GetType(Integer) OrElse vt Is GetType(Long) OrElse vt Is GetType(Double)) Then
                    t = If(t Is GetType(Double) OrElse vt Is GetType(Double), GetType(Double), GetType(Long))
                Else
                    Return GetType(String)
                End If
            Next
            Return If(t, GetType(String))
        End Function

        Private ReadOnly Property Cur As Object()
            Get
                If _closed Then Throw New InvalidOperationException("Der Datenleser ist geschlossen.")
                If _pos < 0 OrElse _pos >= _rows.Count Then Throw New InvalidOperationException("Es sind keine Daten für die Zeile/Spalte vorhanden.")
                Return _rows(_pos)
            End Get
        End Property
        Public Overrides Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("Der Datenleser ist geschlossen.")
            If _pos < _rows.Count Then _pos += 1
            Return _pos < _rows.Count
        End Function
        Public Overrides Function NextResult() As Boolean
            _pos = _rows.Count
            Return False
        End Function
        Public Overrides Sub Close()
            _closed = True
            If _con IsNot Nothing Then _con.Close() : _con = Nothing
        End Sub
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _rows.Count > 0
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _closed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _affected
            End Get
        End Property
        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _names.Length
            End Get
        End Property
        Public Overrides Function GetName(ByVal i As Integer) As String
            Return _names(i)
        End Function
        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Dim i As Integer = Array.IndexOf(_names, name)
            If i >= 0 Then Return i
            For i = 0 To _names.Length - 1
                If String.Equals(_names(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function
        Public Overrides Function GetFieldType(ByVal i As Integer) As Type
            Return _types(i)
        End Function
        ''' <summary>
        ''' This returns the .NET type name, such as Int32, whereas the library returns the provider
        ''' type name, such as DBTYPE_I4.
        ''' </summary>
        Public Overrides Function GetDataTypeName(ByVal i As Integer) As String
            Return _types(i).Name
        End Function
        ''' <summary>
        ''' Without KeyInfo or SchemaOnly, this table has only ColumnName, ColumnOrdinal and
        ''' DataType, far fewer columns than the library's schema table.
        ''' </summary>
        Public Overrides Function GetSchemaTable() As DataTable
            If _schema IsNot Nothing Then Return _schema
            Dim t As New DataTable("SchemaTable")
            t.Columns.Add("ColumnName", GetType(String)) : t.Columns.Add("ColumnOrdinal", GetType(Integer)) : t.Columns.Add("DataType", GetType(Type))
            For i As Integer = 0 To _names.Length - 1
                t.Rows.Add(_names(i), i, _types(i))
            Next
            Return t
        End Function
        Public Overrides Function GetValue(ByVal i As Integer) As Object
            Return Cur(i)
        End Function
        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, _names.Length)
            Array.Copy(Cur, values, n)
            Return n
        End Function
        Default Public Overrides ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return Cur(i)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Cur(GetOrdinal(name))
            End Get
        End Property
        Public Overrides Function IsDBNull(ByVal i As Integer) As Boolean
            Return TypeOf Cur(i) Is DBNull
        End Function
        Public Overrides Function GetBoolean(ByVal i As Integer) As Boolean
            Return CType(Cur(i), Boolean)
        End Function
        Public Overrides Function GetByte(ByVal i As Integer) As Byte
            Return System.Convert.ToByte(Cur(i))
        End Function
        Public Overrides Function GetChar(ByVal i As Integer) As Char
            Return System.Convert.ToChar(Cur(i))
        End Function
        Public Overrides Function GetDateTime(ByVal i As Integer) As Date
            Return CType(Cur(i), Date)
        End Function
        Public Overrides Function GetDecimal(ByVal i As Integer) As Decimal
            Return System.Convert.ToDecimal(Cur(i))
        End Function
        Public Overrides Function GetDouble(ByVal i As Integer) As Double
            Return System.Convert.ToDouble(Cur(i))
        End Function
        Public Overrides Function GetFloat(ByVal i As Integer) As Single
            Return System.Convert.ToSingle(Cur(i))
        End Function
        Public Overrides Function GetGuid(ByVal i As Integer) As Guid
            Return New Guid(Cur(i).ToString())
        End Function
        Public Overrides Function GetInt16(ByVal i As Integer) As Short
            Return System.Convert.ToInt16(Cur(i))
        End Function
        Public Overrides Function GetInt32(ByVal i As Integer) As Integer
            Return System.Convert.ToInt32(Cur(i))
        End Function
        Public Overrides Function GetInt64(ByVal i As Integer) As Long
            Return System.Convert.ToInt64(Cur(i))
        End Function
        Public Overrides Function GetString(ByVal i As Integer) As String
            Return CType(Cur(i), String)
        End Function
        Private Shared Function Chunk(Of T)(ByVal src() As T, ByVal offset As Long, ByVal dest() As T, ByVal index As Integer, ByVal length As Integer) As Long
            If dest Is Nothing Then Return src.Length
            Dim n As Integer = CInt(Math.Max(0, Math.Min(length, src.Length - offset)))
            Array.Copy(src, offset, dest, index, n)
            Return n
        End Function
        Public Overrides Function GetBytes(ByVal i As Integer, ByVal offset As Long, ByVal buffer() As Byte, ByVal index As Integer, ByVal length As Integer) As Long
            Dim v As Object = Cur(i)
            Return Chunk(If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.Unicode.GetBytes(v.ToString())), offset, buffer, index, length)
        End Function
        Public Overrides Function GetChars(ByVal i As Integer, ByVal offset As Long, ByVal buffer() As Char, ByVal index As Integer, ByVal length As Integer) As Long
            Return Chunk(Cur(i).ToString().ToCharArray(), offset, buffer, index, length)
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter
        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object
        Public Sub New()
        End Sub
        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection
        Private ReadOnly _list As New List(Of OleDbParameter)
        Public Overloads Function Add(ByVal p As OleDbParameter) As OleDbParameter
            _list.Add(p)
            Return p
        End Function
        Public Overloads Function Add(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function
        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            _list.Add(CType(value, OleDbParameter))
            Return _list.Count - 1
        End Function
        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub
        Public Overrides Sub Clear()
            _list.Clear()
        End Sub
        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return _list.Contains(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(_list, ICollection).CopyTo(array, index)
        End Sub
        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _list
            End Get
        End Property
        Public Overrides Function GetEnumerator() As IEnumerator
            Return _list.GetEnumerator()
        End Function
        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return _list(index)
        End Function
        Protected Overrides Function GetParameter(ByVal name As String) As DbParameter
            Return _list(IndexOf(name))
        End Function
        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return _list.IndexOf(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function IndexOf(ByVal name As String) As Integer
            Return _list.FindIndex(Function(p) String.Equals(p.ParameterName, name, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            _list.Insert(index, CType(value, OleDbParameter))
        End Sub
        Public Overrides Sub Remove(ByVal value As Object)
            _list.Remove(CType(value, OleDbParameter))
        End Sub
        Public Overrides Sub RemoveAt(ByVal index As Integer)
            _list.RemoveAt(index)
        End Sub
        Public Overrides Sub RemoveAt(ByVal name As String)
            _list.RemoveAt(IndexOf(name))
        End Sub
        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            _list(index) = CType(value, OleDbParameter)
        End Sub
        Protected Overrides Sub SetParameter(ByVal name As String, ByVal value As DbParameter)
            _list(IndexOf(name)) = CType(value, OleDbParameter)
        End Sub
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter
        ''' <summary>
        ''' Only RowUpdating is raised, while the library adapter also has RowUpdated. InsertCommand
        ''' and DeleteCommand are reached only through the base DbCommand properties.
        ''' </summary>
        Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)
        Public Sub New()
        End Sub
        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub
        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub
        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
        Public Shadows Property UpdateCommand As OleDbCommand
            Get
                Return CType(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property
        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub
    End Class

    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder
        Public Sub New()
            QuotePrefix = "["
            QuoteSuffix = "]"
            ' OverwriteChanges makes generated UPDATE statements match rows by primary key alone.
            ' The DbCommandBuilder default, CompareAllSearchableValues, also compares original
            ' values.
            ConflictOption = ConflictOption.OverwriteChanges
        End Sub
        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub
        Public Shadows Function GetUpdateCommand() As OleDbCommand
            Return CType(MyBase.GetUpdateCommand(), OleDbCommand)
        End Function
        ''' <summary>
        ''' The body is empty here, while the library sets each parameter's OleDbType, precision and
        ''' scale from the schema row, so generated parameters keep DbType.Object.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal datarow As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
        End Sub
        Protected Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function
        Protected Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return "@" & parameterName
        End Function
        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function
        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            Dim a As OleDbDataAdapter = CType(adapter, OleDbDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler a.RowUpdating, AddressOf Updating
            Else
                AddHandler a.RowUpdating, AddressOf Updating
            End If
        End Sub
        Private Sub Updating(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class

    Friend NotInheritable Class JetSql
        Private Shared ReadOnly StrFuncs() As String = {"SPACE", "STR", "FORMAT", "LCASE"}

        ''' <summary>
        ''' DELETE * FROM loses its asterisk, and MEMO columns in CREATE TABLE become LONGTEXT. A +
        ''' becomes SQLite's || only where IsConcat finds text beside it. Jet's &amp; operator is
        ''' not rewritten, so SQLite reads it as bitwise AND.
        ''' </summary>
        Friend Shared Function Translate(ByVal sql As String) As String
            sql = Regex.Replace(sql, "^\s*delete\s+\*\s+from\b", "DELETE FROM", RegexOptions.IgnoreCase)
            If Regex.IsMatch(sql, "^\s*create\s+table\b", RegexOptions.IgnoreCase) Then
                sql = Regex.Replace(sql, "(?<=[\w\]]\s+)memo(?=\s*[,)])", "LONGTEXT", RegexOptions.IgnoreCase)
            End If
            If sql.IndexOf("+"c) < 0 Then Return sql
            Dim sb As New StringBuilder(sql.Length + 8)
            Dim quote As Char = Nothing
            For i As Integer = 0 To sql.Length - 1
                Dim c As Char = sql(i)
                If quote <> Nothing Then
                    If c = quote Then quote = Nothing
                ElseIf c = "'"c Then
                    quote = "'"c
                ElseIf c = "["c Then
                    quote = "]"c
                ElseIf c = "+"c AndAlso IsConcat(sql, i) Then
                    sb.Append("||")
                    Continue For
                End If
                sb.Append(c)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' A + counts as concatenation when a string literal, or a call to SPACE, STR, FORMAT or
        ''' LCASE, sits right before or after it. For example, 'a' + Name becomes 'a' || Name. Name
        ''' + Surname stays numeric addition in SQLite, whereas Jet would join the two texts.
        ''' </summary>
        Private Shared Function IsConcat(ByVal s As String, ByVal i As Integer) As Boolean
            Dim j As Integer = i - 1
            While j >= 0 AndAlso Char.IsWhiteSpace(s(j)) : j -= 1 : End While
            If j >= 0 AndAlso s(j) = "'"c Then Return True
            If j >= 0 AndAlso s(j) = ")"c Then
                Dim depth As Integer = 0
                Do
                    If s(j) = ")"c Then depth += 1
                    If s(j) = "("c Then depth -= 1
                    j -= 1
                Loop While j >= 0 AndAlso depth > 0
                While j >= 0 AndAlso Char.IsWhiteSpace(s(j)) : j -= 1 : End While
                Dim e As Integer = j
                While j >= 0 AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c) : j -= 1 : End While
                If Array.IndexOf(StrFuncs, s.Substring(j + 1, e - j).ToUpperInvariant()) >= 0 Then Return True
            End If
            j = i + 1
            While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
            If j < s.Length AndAlso s(j) = "'"c Then Return True
            Dim b As Integer = j
            While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c) : j += 1 : End While
            Dim name As String = s.Substring(b, j - b).ToUpperInvariant()
            While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
            Return j < s.Length AndAlso s(j) = "("c AndAlso Array.IndexOf(StrFuncs, name) >= 0
        End Function

        ''' <summary>
        ''' CURRENCY, DECIMAL and NUMERIC come back as Double rather than the library's Decimal, and
        ''' SINGLE as Double rather than Single. GUID and other unknown names give String. A name
        ''' containing INT, or LONG, COUNTER or AUTOINCREMENT, gives Integer.
        ''' </summary>
        Friend Shared Function JetType(ByVal decl As String) As Type
            Dim d As String = Regex.Replace(If(decl, ""), "\(.*$", "").Trim().ToUpperInvariant()
            Select Case d
                Case "" : Return Nothing
                Case "YESNO", "BIT", "BOOL", "BOOLEAN", "LOGICAL" : Return GetType(Boolean)
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP" : Return GetType(Date)
                Case "SHORT", "SMALLINT", "INTEGER2" : Return GetType(Short)
                Case "BYTE", "TINYINT" : Return GetType(Byte)
                Case "DOUBLE", "FLOAT", "REAL", "NUMERIC", "DECIMAL", "CURRENCY", "MONEY", "SINGLE" : Return GetType(Double)
                Case "BLOB", "BINARY", "LONGBINARY", "OLEOBJECT", "IMAGE", "VARBINARY" : Return GetType(Byte())
            End Select
            If d.Contains("INT") OrElse d = "LONG" OrElse d = "COUNTER" OrElse d = "AUTOINCREMENT" Then Return GetType(Integer)
            Return GetType(String)
        End Function

        Friend Shared Function ParseDate(ByVal s As String, ByRef d As Date) As Boolean
            Return Date.TryParseExact(s, New String() {"yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) _
                OrElse Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d)
        End Function

        ''' <summary>
        ''' A value that cannot be converted, including an unparseable date, becomes DBNull instead
        ''' of raising an error. A Boolean column holding numeric text goes through Double, so any
        ''' nonzero number reads as True.
        ''' </summary>
        Friend Shared Function Convert(ByVal v As Object, ByVal t As Type) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If v.GetType() Is t Then Return v
            Try
                If t Is GetType(String) Then
                    Return System.Convert.ToString(v, CultureInfo.InvariantCulture)
                ElseIf t Is GetType(Boolean) Then
                    Dim n As Double
                    If TypeOf v Is String AndAlso Not Double.TryParse(CStr(v), NumberStyles.Any, CultureInfo.InvariantCulture, n) Then Return Boolean.Parse(CStr(v).Trim())
                    Return System.Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0
                ElseIf t Is GetType(Date) Then
                    Dim d As Date
                    If ParseDate(v.ToString(), d) Then Return d
                    Return DBNull.Value
                End If
                Return System.Convert.ChangeType(v, t, CultureInfo.InvariantCulture)
            Catch ex As Exception
                Return DBNull.Value
            End Try
        End Function

        ''' <summary>
        ''' Jet format letters are mapped to a .NET custom date format: n is minutes, h is always
        ''' 24-hour, and m is minutes right after h and month otherwise. For example, dd.mm.yyyy
        ''' hh:nn becomes dd.MM.yyyy HH:mm. Other letters, such as q, w or AM/PM, are escaped and
        ''' print literally, unlike in Jet.
        ''' </summary>
        Friend Shared Function NetFormat(ByVal f As String) As String
            Dim sb As New StringBuilder
            Dim afterHour As Boolean = False
            Dim i As Integer = 0
            While i < f.Length
                Dim c As Char = Char.ToLowerInvariant(f(i))
                Dim n As Integer = 1
                While i + n < f.Length AndAlso Char.ToLowerInvariant(f(i + n)) = c : n += 1 : End While
                Select Case c
                    Case "d"c : sb.Append("d"c, Math.Min(n, 4)) : afterHour = False
                    Case "y"c : sb.Append(If(n <= 2, "yy", "yyyy")) : afterHour = False
                    Case "h"c : sb.Append("H"c, Math.Min(n, 2)) : afterHour = True
                    Case "n"c : sb.Append("m"c, Math.Min(n, 2)) : afterHour = False
                    Case "s"c : sb.Append("s"c, Math.Min(n, 2))
                    Case "m"c
                        If afterHour Then sb.Append("m"c, Math.Min(n, 2)) Else sb.Append("M"c, Math.Min(n, 4))
                        afterHour = False
                    Case Else
                        For k As Integer = 0 To n - 1
                            If Char.IsLetter(f(i + k)) OrElse f(i + k) = "%"c OrElse f(i + k) = "\"c Then sb.Append("\"c)
                            sb.Append(f(i + k))
                        Next
                End Select
                i += n
            End While
            Return sb.ToString()
        End Function
    End Class

    <SqliteFunction(Name:="FORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetFormat
        Inherits SqliteFunction
        ''' <summary>
        ''' Only a text argument that ParseDate accepts is formatted through NetFormat, so a date
        ''' from CDATE, which returns text, takes this path. Any other value goes to the Visual
        ''' Basic Format function.
        ''' </summary>
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Dim d As Date
            If TypeOf args(0) Is String AndAlso JetSql.ParseDate(CStr(args(0)), d) Then Return d.ToString(JetSql.NetFormat(args(1).ToString()), CultureInfo.CurrentCulture)
            Return Microsoft.VisualBasic.Strings.Format(args(0), args(1).ToString())
        End Function
    End Class

    <SqliteFunction(Name:="SPACE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetSpace
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Return New String(" "c, System.Convert.ToInt32(args(0)))
        End Function
    End Class

    <SqliteFunction(Name:="STR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Return Microsoft.VisualBasic.Conversion.Str(args(0))
        End Function
    End Class

    <SqliteFunction(Name:="LCASE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLCase
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Return args(0).ToString().ToLower(CultureInfo.CurrentCulture)
        End Function
    End Class

    <SqliteFunction(Name:="CDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCDate
        Inherits SqliteFunction
        ''' <summary>
        ''' This returns ISO text rather than a date value, since SQLite has no date type. Whole
        ''' seconds give the short form, and ParseDate reads both forms back.
        ''' </summary>
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Dim d As Date = Microsoft.VisualBasic.CompilerServices.Conversions.ToDate(args(0).ToString())
            Return d.ToString(If(d.Millisecond = 0 AndAlso d.Ticks Mod 10000000 = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF"), CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
