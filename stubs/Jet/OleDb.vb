' Stand-in for System.Data.OleDb with the Microsoft Jet 4.0 provider (Access .mdb, Excel 8.0, text/CSV), which
' Mono does not have. An .mdb is kept as a SQLite database file (System.Data.SQLite); the Jet SQL the suite sends
' is translated by JetSql. Excel workbooks (ExcelDataReader) and CSV files are loaded into an in-memory SQLite
' database on Open, one table per sheet ("Sheet1$") or file ("data.csv"). The database password is not checked.
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Data.SQLite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Empty = 0
        SmallInt = 2
        [Integer] = 3
        [Single] = 4
        [Double] = 5
        Currency = 6
        [Date] = 7
        BSTR = 8
        [Boolean] = 11
        [Variant] = 12
        [Decimal] = 14
        TinyInt = 16
        UnsignedTinyInt = 17
        BigInt = 20
        Guid = 72
        Binary = 128
        [Char] = 129
        WChar = 130
        Numeric = 131
        DBDate = 133
        DBTime = 134
        DBTimeStamp = 135
        VarChar = 200
        LongVarChar = 201
        VarWChar = 202
        LongVarWChar = 203
        VarBinary = 204
        LongVarBinary = 205
    End Enum

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Inherits DbConnection

        Private mConnectionString As String = ""
        Private mState As ConnectionState = ConnectionState.Closed
        Friend Inner As SQLiteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            mConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return mConnectionString
            End Get
            Set(value As String)
                mConnectionString = value
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Setting("Data Source")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return mState
            End Get
        End Property

        Private Function Setting(key As String) As String
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = mConnectionString
            Dim v As Object = Nothing
            If b.TryGetValue(key, v) Then Return CStr(v)
            Return ""
        End Function

        Public Overrides Sub Open()
            If mState = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            Dim source As String = JetSql.LocalPath(Setting("Data Source"))
            Dim extended As String = Setting("Extended Properties").ToLowerInvariant()
            Dim header As Boolean = Not extended.Replace(" ", "").Contains("hdr=no")
            If extended.Contains("excel") OrElse extended.StartsWith("text") Then
                Inner = New SQLiteConnection("Data Source=:memory:;Flags=NoVerifyTypeAffinity, NoVerifyTextAffinity")
                Inner.Open()
                If extended.Contains("excel") Then JetFiles.LoadWorkbook(Inner, source, header) Else JetFiles.LoadCsvFolder(Inner, source, header)
            Else
                If Not File.Exists(source) Then Throw New FileNotFoundException("Could not find file '" & source & "'.", source)
                Inner = New SQLiteConnection("Data Source=" & source & ";FailIfMissing=True;Default Timeout=30;Flags=NoVerifyTypeAffinity, NoVerifyTextAffinity")
                Inner.Open()
            End If
            mState = ConnectionState.Open
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then Inner.Close() : Inner.Dispose() : Inner = Nothing
            mState = ConnectionState.Closed
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>The tables (restriction 2: name, 3: type) with the columns TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE.</summary>
        Public Overrides Function GetSchema(collectionName As String, restrictionValues() As String) As DataTable
            Dim t As New DataTable("Tables")
            For Each c As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                t.Columns.Add(c, GetType(String))
            Next
            Dim name As String = If(restrictionValues IsNot Nothing AndAlso restrictionValues.Length > 2, restrictionValues(2), Nothing)
            Dim kind As String = If(restrictionValues IsNot Nothing AndAlso restrictionValues.Length > 3, restrictionValues(3), Nothing)
            If kind IsNot Nothing AndAlso Not String.Equals(kind, "TABLE", StringComparison.OrdinalIgnoreCase) Then Return t
            Using cmd As New SQLiteCommand("select name from sqlite_master where type='table' and name not like 'sqlite%' order by name", Inner)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        If name Is Nothing OrElse String.Equals(name, r.GetString(0), StringComparison.OrdinalIgnoreCase) Then
                            t.Rows.Add(Nothing, Nothing, r.GetString(0), "TABLE")
                        End If
                    End While
                End Using
            End Using
            Return t
        End Function

        Public Overrides Function GetSchema(collectionName As String) As DataTable
            Return GetSchema(collectionName, Nothing)
        End Function

        Public Function GetOleDbSchemaTable(schema As Guid, restrictions() As Object) As DataTable
            Dim r() As String = Nothing
            If restrictions IsNot Nothing Then r = Array.ConvertAll(restrictions, Function(o) If(o Is Nothing, Nothing, o.ToString()))
            Return GetSchema("Tables", r)
        End Function
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private mConnection As OleDbConnection
        Private ReadOnly mParameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            mConnection = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Protected Overrides Property DbTransaction As DbTransaction

        Public Shadows Property Connection As OleDbConnection
            Get
                Return mConnection
            End Get
            Set(value As OleDbConnection)
                mConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mConnection
            End Get
            Set(value As DbConnection)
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

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ''' <summary>The SQLite command for the translated text, with the positional values bound.</summary>
        Private Function Build() As SQLiteCommand
            If mConnection Is Nothing OrElse mConnection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            End If
            Dim count As Integer
            Dim cmd As New SQLiteCommand(JetSql.Translate(CommandText, count), mConnection.Inner)
            If count > mParameters.Count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            For i As Integer = 0 To count - 1
                cmd.Parameters.AddWithValue("@p" & i, JetSql.ToSqlite(mParameters(i).Value))
            Next
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd = Build()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r = ExecuteReader()
                If r.Read() AndAlso r.FieldCount > 0 Then Return r.GetValue(0)
            End Using
            Return Nothing
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Dim table As DataTable
            Using cmd = Build()
                Using r = cmd.ExecuteReader()
                    table = JetSql.Load(r)
                End Using
            End Using
            Return New OleDbDataReader(table, If((behavior And CommandBehavior.CloseConnection) <> 0, mConnection, Nothing))
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function
    End Class

    ''' <summary>A reader over the rows read at once, so that many readers can be open on one connection.</summary>
    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly mReader As DataTableReader
        Private ReadOnly mTable As DataTable
        Private ReadOnly mCloseConnection As OleDbConnection
        Private mClosed As Boolean

        Friend Sub New(table As DataTable, closeConnection As OleDbConnection)
            mTable = table
            mReader = table.CreateDataReader()
            mCloseConnection = closeConnection
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return mTable.Columns.Count
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return mTable.Rows.Count > 0
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mClosed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return -1
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return mReader(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return mReader(name)
            End Get
        End Property

        Public Overrides Sub Close()
            mClosed = True
            mReader.Close()
            If mCloseConnection IsNot Nothing Then mCloseConnection.Close()
        End Sub

        Public Overrides Function Read() As Boolean
            Return mReader.Read()
        End Function
        Public Overrides Function NextResult() As Boolean
            Return False
        End Function
        Public Overrides Function GetSchemaTable() As DataTable
            Return mReader.GetSchemaTable()
        End Function
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return mReader.GetBoolean(ordinal)
        End Function
        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return mReader.GetByte(ordinal)
        End Function
        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return mReader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return mReader.GetChar(ordinal)
        End Function
        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return mReader.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return mReader.GetDataTypeName(ordinal)
        End Function
        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return mReader.GetDateTime(ordinal)
        End Function
        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(mReader.GetValue(ordinal))
        End Function
        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(mReader.GetValue(ordinal))
        End Function
        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return mReader.GetFieldType(ordinal)
        End Function
        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(mReader.GetValue(ordinal))
        End Function
        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return mReader.GetGuid(ordinal)
        End Function
        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return mReader.GetInt16(ordinal)
        End Function
        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return mReader.GetInt32(ordinal)
        End Function
        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(mReader.GetValue(ordinal))
        End Function
        Public Overrides Function GetName(ordinal As Integer) As String
            Return mReader.GetName(ordinal)
        End Function
        Public Overrides Function GetOrdinal(name As String) As Integer
            Return mReader.GetOrdinal(name)
        End Function
        Public Overrides Function GetString(ordinal As Integer) As String
            Return mReader.GetString(ordinal)
        End Function
        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return mReader.GetValue(ordinal)
        End Function
        Public Overrides Function GetValues(values() As Object) As Integer
            Return mReader.GetValues(values)
        End Function
        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return mReader.IsDBNull(ordinal)
        End Function
        Public Overrides Function GetEnumerator() As Collections.IEnumerator
            Return New DbEnumerator(Me)
        End Function
    End Class

    Public Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(name As String, dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Sub New(name As String, dataType As OleDbType, size As Integer)
            Me.New(name, dataType)
            Me.Size = size
        End Sub

        Public Property OleDbType As OleDbType = OleDbType.VarWChar
        Public Overrides Property DbType As DbType = DbType.String
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.String
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mList As New List(Of OleDbParameter)

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property
        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return mList
            End Get
        End Property
        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return mList(index)
            End Get
            Set(value As OleDbParameter)
                mList(index) = value
            End Set
        End Property
        Default Public Shadows Property Item(name As String) As OleDbParameter
            Get
                Return mList(IndexOf(name))
            End Get
            Set(value As OleDbParameter)
                mList(IndexOf(name)) = value
            End Set
        End Property

        Public Overloads Function Add(value As OleDbParameter) As OleDbParameter
            mList.Add(value)
            Return value
        End Function
        Public Overloads Function Add(name As String, dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function
        Public Overloads Function Add(name As String, dataType As OleDbType, size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType, size))
        End Function
        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function
        Public Overloads Overrides Function Add(value As Object) As Integer
            mList.Add(CType(value, OleDbParameter))
            Return mList.Count - 1
        End Function
        Public Overrides Sub AddRange(values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub
        Public Overrides Sub Clear()
            mList.Clear()
        End Sub
        Public Overrides Function Contains(value As Object) As Boolean
            Return mList.Contains(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(mList, Collections.ICollection).CopyTo(array, index)
        End Sub
        Public Overrides Function GetEnumerator() As Collections.IEnumerator
            Return mList.GetEnumerator()
        End Function
        Public Overrides Function IndexOf(value As Object) As Integer
            Return mList.IndexOf(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return mList.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Overrides Sub Insert(index As Integer, value As Object)
            mList.Insert(index, CType(value, OleDbParameter))
        End Sub
        Public Overrides Sub Remove(value As Object)
            mList.Remove(CType(value, OleDbParameter))
        End Sub
        Public Overrides Sub RemoveAt(index As Integer)
            mList.RemoveAt(index)
        End Sub
        Public Overrides Sub RemoveAt(parameterName As String)
            mList.RemoveAt(IndexOf(parameterName))
        End Sub
        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return mList(index)
        End Function
        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return mList(IndexOf(parameterName))
        End Function
        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            mList(index) = CType(value, OleDbParameter)
        End Sub
        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            mList(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

    ''' <summary>Makes a new, empty database file from a schema file of Jet SQL statements ended by ";" (lines starting
    ''' with "--" are comments). Stands in for the empty template .mdb that Access would have shipped.</summary>
    Public NotInheritable Class JetDatabase
        Public Shared Sub Create(mdbPath As String, schemaSqlPath As String)
            Dim target As String = JetSql.LocalPath(mdbPath)
            Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
            File.WriteAllBytes(target, New Byte() {})
            Dim lines = File.ReadAllLines(JetSql.LocalPath(schemaSqlPath)).Where(Function(l) Not l.TrimStart().StartsWith("--"))
            Using con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & target)
                con.Open()
                For Each statement As String In String.Join(vbLf, lines).Split(";"c)
                    If statement.Trim() <> "" Then
                        Using cmd As New OleDbCommand(statement, con)
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                Next
            End Using
        End Sub
    End Class

    ''' <summary>Jet SQL to SQLite SQL, values both ways, and the path of a database file.</summary>
    Friend Module JetSql

        ''' <summary>A Windows path (backslashes, drive letter) as a path of this machine, matching names case-insensitively.</summary>
        Public Function LocalPath(path As String) As String
            path = path.Trim().Trim(""""c)
            If IO.Path.DirectorySeparatorChar = "\"c Then Return path
            path = path.Replace("\"c, "/"c)
            If path.Length >= 2 AndAlso path(1) = ":"c Then path = path.Substring(2)
            Dim full As String = IO.Path.GetFullPath(If(path = "", ".", path))
            ' Each part of the path is matched exactly, else without regard to case (as on Windows); the native
            ' library sees the real name even where MONO_IOMAP would let a wrong-case name pass File.Exists.
            Dim result As String = ""
            For Each part As String In full.Split("/"c).Skip(1)
                Dim parent As String = If(result = "", "/", result)
                Dim name As String = part
                If part <> "" AndAlso Directory.Exists(parent) Then
                    Dim names = Directory.GetFileSystemEntries(parent).Select(Function(e) IO.Path.GetFileName(e)).ToList()
                    If Not names.Contains(part) Then name = If(names.FirstOrDefault(Function(n) String.Equals(n, part, StringComparison.OrdinalIgnoreCase)), part)
                End If
                result = result & "/" & name
            Next
            Return result
        End Function

        ''' <summary>A value bound to SQLite as Jet would store it (True is 1, dates as sortable text).</summary>
        Public Function ToSqlite(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
            If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            If TypeOf value Is Decimal Then Return CDbl(value)
            If TypeOf value Is Char Then Return value.ToString()
            If TypeOf value Is [Enum] Then Return Convert.ToInt32(value)
            Return value
        End Function

        ''' <summary>The rows of a SQLite reader as a table of Jet's types, picked by each column's declared type.</summary>
        Public Function Load(r As SQLiteDataReader) As DataTable
            Dim n As Integer = r.FieldCount
            Dim kinds(n - 1) As String
            Dim rows As New List(Of Object())
            For i As Integer = 0 To n - 1
                kinds(i) = If(r.GetDataTypeName(i), "").ToUpperInvariant()
            Next
            While r.Read()
                Dim values(n - 1) As Object
                For i As Integer = 0 To n - 1
                    values(i) = ToJet(r, i, kinds(i))
                Next
                rows.Add(values)
            End While
            Dim t As New DataTable()
            For i As Integer = 0 To n - 1
                Dim type As Type = Nothing
                For Each row In rows
                    If TypeOf row(i) Is DBNull Then Continue For
                    If type Is Nothing Then type = row(i).GetType() Else If type IsNot row(i).GetType() Then type = GetType(Object)
                Next
                If type Is Nothing Then type = TypeOfKind(kinds(i))
                Dim name As String = r.GetName(i)
                If name = "" Then name = "Expr" & (1000 + i).ToString()
                Dim unique As String = name
                Dim k As Integer = 1
                While t.Columns.Contains(unique)
                    k += 1
                    unique = name & k
                End While
                t.Columns.Add(unique, type)
            Next
            For Each row In rows
                t.Rows.Add(row)
            Next
            Return t
        End Function

        Private Function TypeOfKind(kind As String) As Type
            Select Case KindOf(kind)
                Case "b" : Return GetType(Boolean)
                Case "i" : Return GetType(Integer)
                Case "f" : Return GetType(Double)
                Case "m" : Return GetType(Decimal)
                Case "d" : Return GetType(Date)
                Case "x" : Return GetType(Byte())
                Case Else : Return GetType(String)
            End Select
        End Function

        ''' <summary>s text, x binary, b yes/no, d date, i whole number, f double, m currency, "" none (an expression).</summary>
        Private Function KindOf(kind As String) As String
            If kind = "" Then Return ""
            If Has(kind, "BOOL", "BIT", "YESNO", "LOGICAL") Then Return "b"
            If Has(kind, "BLOB", "BINARY", "OLEOBJECT", "IMAGE") Then Return "x"
            If Has(kind, "CHAR", "TEXT", "MEMO", "CLOB", "STRING", "GUID", "NOTE") Then Return "s"
            If Has(kind, "DATE", "TIME") Then Return "d"
            If Has(kind, "INT", "COUNTER", "LONG", "BYTE", "SHORT", "AUTOINC") Then Return "i"
            If Has(kind, "DOUBLE", "FLOAT", "REAL", "NUMBER", "SINGLE") Then Return "f"
            If Has(kind, "CURRENCY", "MONEY", "DEC", "NUMERIC") Then Return "m"
            Return ""
        End Function

        Private Function Has(kind As String, ParamArray words() As String) As Boolean
            Return words.Any(Function(w) kind.Contains(w))
        End Function

        Private Function ToJet(r As SQLiteDataReader, i As Integer, kind As String) As Object
            Dim raw As Object
            Select Case r.GetFieldAffinity(i)
                Case TypeAffinity.Null : Return DBNull.Value
                Case TypeAffinity.Int64 : raw = r.GetInt64(i)
                Case TypeAffinity.Double : raw = r.GetDouble(i)
                Case TypeAffinity.Blob : raw = r.GetValue(i)
                Case Else : raw = r.GetString(i)
            End Select
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            Try
                Select Case KindOf(kind)
                    Case "s" : Return Convert.ToString(raw, inv)
                    Case "b"
                        If TypeOf raw Is String Then Return CStr(raw) <> "" AndAlso CStr(raw) <> "0" AndAlso Not String.Equals(CStr(raw), "false", StringComparison.OrdinalIgnoreCase)
                        Return Convert.ToDouble(raw) <> 0
                    Case "d"
                        If TypeOf raw Is String Then
                            Dim d As Date
                            If Date.TryParse(CStr(raw), inv, DateTimeStyles.None, d) OrElse Date.TryParse(CStr(raw), d) Then Return d
                        End If
                        Return raw
                    Case "i", ""
                        Dim l As Long
                        If TypeOf raw Is Long Then
                            l = CLng(raw)
                        ElseIf kind <> "" AndAlso Long.TryParse(Convert.ToString(raw, inv), NumberStyles.Any, inv, l) = False Then
                            Return raw
                        ElseIf kind = "" Then
                            Return raw
                        End If
                        If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
                        Return l
                    Case "f" : Return Convert.ToDouble(raw, inv)
                    Case "m" : Return Convert.ToDecimal(raw, inv)
                End Select
            Catch ex As FormatException
            End Try
            Return raw
        End Function

        Private Enum Tok
            Space
            Word
            Num
            Str
            Name
            Param
            Sym
        End Enum

        Private Function IsJetDate(text As String) As Boolean
            Dim d As Date
            Return Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End Function

        Private Function Tokens(sql As String) As List(Of KeyValuePair(Of Tok, String))
            Dim list As New List(Of KeyValuePair(Of Tok, String))
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                Dim kind As Tok
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    kind = Tok.Space
                ElseIf c = "'"c OrElse c = """"c Then
                    While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then j += 1 Else Exit While
                        End If
                        j += 1
                    End While
                    j = Math.Min(j + 1, sql.Length)
                    kind = Tok.Str
                ElseIf c = "["c Then
                    j = sql.IndexOf("]"c, i) + 1
                    If j = 0 Then j = sql.Length
                    kind = Tok.Name
                ElseIf c = "#"c AndAlso sql.IndexOf("#"c, i + 1) > 0 AndAlso IsJetDate(sql.Substring(i + 1, sql.IndexOf("#"c, i + 1) - i - 1)) Then
                    j = sql.IndexOf("#"c, i + 1) + 1
                    kind = Tok.Str
                    Dim d As Date = Date.Parse(sql.Substring(i + 1, j - i - 2), CultureInfo.InvariantCulture)
                    list.Add(New KeyValuePair(Of Tok, String)(kind, "'" & d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"))
                    i = j
                    Continue While
                ElseIf Char.IsDigit(c) Then
                    While j < sql.Length AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                    kind = Tok.Num
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c) : j += 1 : End While
                    kind = If(c = "@"c, Tok.Param, Tok.Word)
                ElseIf c = "?"c Then
                    kind = Tok.Param
                Else
                    If j < sql.Length AndAlso (sql.Substring(i, 2) = "<>" OrElse sql.Substring(i, 2) = "<=" OrElse sql.Substring(i, 2) = ">=") Then j += 1
                    kind = Tok.Sym
                End If
                Dim text As String = sql.Substring(i, j - i)
                If kind = Tok.Str AndAlso c = """"c Then text = "'" & text.Substring(1, text.Length - 2).Replace("""""", """").Replace("'", "''") & "'"
                list.Add(New KeyValuePair(Of Tok, String)(kind, text))
                i = j
            End While
            Return list
        End Function

        ''' <summary>Jet column types in CREATE TABLE and ALTER TABLE as SQLite types whose names the reader maps back.</summary>
        Private Function ColumnType(word As String, inAlter As Boolean) As String
            Select Case word.ToUpperInvariant()
                Case "COUNTER", "AUTOINCREMENT", "IDENTITY"
                    Return If(inAlter, "INTEGER", "INTEGER PRIMARY KEY AUTOINCREMENT")
                Case "TEXT", "MEMO", "LONGTEXT", "VARCHAR", "CHAR", "STRING", "NOTE", "LONGCHAR", "ALPHANUMERIC", "CHARACTER", "NVARCHAR", "NCHAR", "NTEXT"
                    Return "TEXT"
                Case "YESNO", "BIT", "LOGICAL", "LOGICAL1", "BOOLEAN" : Return "BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0"
                Case "LONG", "INT", "INTEGER", "SHORT", "SMALLINT", "BYTE", "TINYINT", "INTEGER1", "INTEGER2", "INTEGER4" : Return "INTEGER"
                Case "NUMBER", "DOUBLE", "FLOAT", "SINGLE", "REAL", "FLOAT4", "FLOAT8", "IEEEDOUBLE", "IEEESINGLE" : Return "DOUBLE"
                Case "CURRENCY", "MONEY", "DECIMAL", "NUMERIC", "DEC" : Return "CURRENCY"
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP" : Return "DATETIME"
                Case "OLEOBJECT", "LONGBINARY", "BINARY", "IMAGE", "GENERAL", "VARBINARY" : Return "BLOB"
                Case "GUID", "UNIQUEIDENTIFIER" : Return "TEXT"
            End Select
            Return Nothing
        End Function

        ''' <summary>Jet SQL as SQLite SQL; each ? and each distinct @name becomes @p0, @p1, and so on, in order.</summary>
        Public Function Translate(sql As String, ByRef parameterCount As Integer) As String
            Dim names As New List(Of String)
            Dim m = RegularExpressions.Regex.Match(sql, "^\s*(ALTER\s+TABLE\s+\S+\s+ADD)\s+(COLUMN\s+)?(.*)$", RegularExpressions.RegexOptions.IgnoreCase Or RegularExpressions.RegexOptions.Singleline)
            Dim result As String
            If m.Success Then
                ' Jet adds several columns in one statement, SQLite one a statement.
                Dim defs = RegularExpressions.Regex.Split(m.Groups(3).Value, ",(?![^(]*\))")
                result = String.Join("; ", defs.Select(Function(d) Translate(m.Groups(1).Value & " COLUMN " & d, names, True)))
            Else
                result = Translate(sql, names, False)
            End If
            parameterCount = names.Count
            Return result
        End Function

        Private Function Translate(sql As String, names As List(Of String), isAlter As Boolean) As String
            Dim t = Tokens(sql)
            Dim outp As New List(Of String)
            Dim words As New List(Of String)      ' the upper-case significant tokens so far
            Dim depth As Integer = 0
            Dim limits As New Dictionary(Of Integer, String)
            Dim inWhere As Boolean = False
            Dim defStart As Boolean = False        ' at the start of a column definition of CREATE / ALTER TABLE
            Dim expectType As Boolean = False
            Dim isCreate As Boolean = False
            For idx As Integer = 0 To t.Count - 1
                Dim kind = t(idx).Key
                Dim text = t(idx).Value
                Dim up = text.ToUpperInvariant()
                If kind = Tok.Space Then outp.Add(text) : Continue For
                Dim prev As String = If(words.Count > 0, words(words.Count - 1), "")
                If words.Count = 1 Then isCreate = prev = "CREATE" AndAlso up = "TABLE"
                If kind = Tok.Param Then
                    Dim n As Integer
                    If text = "?" Then
                        n = names.Count : names.Add(Nothing)
                    Else
                        n = names.FindIndex(Function(x) String.Equals(x, text, StringComparison.OrdinalIgnoreCase))
                        If n < 0 Then n = names.Count : names.Add(text)
                    End If
                    text = "@p" & n
                ElseIf kind = Tok.Sym Then
                    If text = "&" Then text = "||"
                    If text = "*" AndAlso prev = "DELETE" Then text = ""
                    If text = "(" Then depth += 1
                    If text = ")" Then
                        If limits.ContainsKey(depth) Then text = limits(depth) & text : limits.Remove(depth)
                        depth -= 1
                    End If
                    If isCreate AndAlso (text = "(" OrElse text = ",") AndAlso depth = 1 Then defStart = True
                ElseIf kind = Tok.Word OrElse kind = Tok.Name Then
                    If kind = Tok.Word AndAlso t(Math.Max(idx - 1, 0)).Key = Tok.Num Then outp.Add(" ")
                    If up = "WHERE" OrElse up = "ON" OrElse up = "HAVING" Then inWhere = True
                    If isAlter AndAlso up = "COLUMN" AndAlso Not expectType Then
                        defStart = True
                    ElseIf defStart Then
                        defStart = False : expectType = True
                        If kind = Tok.Word AndAlso up = "INDEX" Then text = "[Index]"
                    ElseIf expectType AndAlso kind = Tok.Word Then
                        expectType = False
                        Dim mapped = ColumnType(text, isAlter)
                        If mapped IsNot Nothing Then
                            text = mapped & If(mapped = "TEXT", " COLLATE NOCASE", "")
                            ' Sizes such as TEXT(50) or AUTOINCREMENT(1,1) are dropped; a counter is already the key.
                            Dim k As Integer = idx + 1, level As Integer = 0
                            While k < t.Count AndAlso t(k).Key = Tok.Space : k += 1 : End While
                            If k < t.Count AndAlso t(k).Value = "(" Then
                                Do
                                    If t(k).Value = "(" Then level += 1
                                    If t(k).Value = ")" Then level -= 1
                                    t(k) = New KeyValuePair(Of Tok, String)(Tok.Space, "")
                                    k += 1
                                Loop While k < t.Count AndAlso level > 0
                            End If
                            If mapped.Contains("PRIMARY") Then
                                While k < t.Count AndAlso t(k).Value <> "," AndAlso t(k).Value <> ")"
                                    If t(k).Key = Tok.Word AndAlso (t(k).Value.ToUpperInvariant() = "PRIMARY" OrElse t(k).Value.ToUpperInvariant() = "KEY") Then t(k) = New KeyValuePair(Of Tok, String)(Tok.Space, "")
                                    k += 1
                                End While
                            End If
                        End If
                    ElseIf kind = Tok.Word AndAlso (up = "YES" OrElse up = "TRUE" OrElse up = "NO" OrElse up = "FALSE") AndAlso Not isCreate Then
                        Dim truth As Boolean = up = "YES" OrElse up = "TRUE"
                        Dim last As Integer = outp.Count - 1
                        While last >= 0 AndAlso outp(last).Trim() = "" : last -= 1 : End While
                        ' Jet stores True as -1: in a condition any non-zero value is true.
                        If truth AndAlso inWhere AndAlso last >= 0 AndAlso (outp(last) = "=" OrElse outp(last) = "<>") Then
                            outp(last) = If(outp(last) = "=", "<>", "=") : text = "0"
                        Else
                            text = If(truth, "1", "0")
                        End If
                    ElseIf kind = Tok.Word AndAlso up = "TOP" AndAlso (prev = "SELECT" OrElse prev = "DISTINCT") Then
                        Dim k As Integer = idx + 1
                        While k < t.Count AndAlso t(k).Key = Tok.Space : k += 1 : End While
                        If k < t.Count AndAlso t(k).Key = Tok.Num Then
                            limits(depth) = " LIMIT " & t(k).Value
                            t(k) = New KeyValuePair(Of Tok, String)(Tok.Space, " ")
                            text = ""
                        End If
                    ElseIf kind = Tok.Word AndAlso up = "INDEX" AndAlso prev <> "CREATE" AndAlso prev <> "UNIQUE" AndAlso prev <> "DROP" Then
                        text = "[Index]"
                    End If
                End If
                outp.Add(text)
                If text <> "" Then words.Add(up)
            Next
            If limits.ContainsKey(0) Then
                Dim last As Integer = outp.Count - 1
                While last >= 0 AndAlso (outp(last).Trim() = "" OrElse outp(last) = ";") : last -= 1 : End While
                outp.Insert(last + 1, limits(0))
            End If
            Return String.Join("", outp)
        End Function
    End Module

    ''' <summary>Excel workbooks and CSV files loaded as tables of an in-memory SQLite database.</summary>
    Friend Module JetFiles

        Private Sub AddTable(con As SQLiteConnection, name As String, rows As List(Of Object()), header As Boolean)
            Dim width As Integer = 0
            For Each r In rows
                width = Math.Max(width, r.Length)
            Next
            If width = 0 Then Return
            Dim cols As New List(Of String)
            For i As Integer = 0 To width - 1
                Dim h As String = ""
                If header AndAlso rows.Count > 0 AndAlso i < rows(0).Length AndAlso rows(0)(i) IsNot Nothing Then h = Convert.ToString(rows(0)(i)).Trim()
                If h = "" Then h = "F" & (i + 1)
                Dim u As String = h, k As Integer = 1
                While cols.Exists(Function(c) String.Equals(c, u, StringComparison.OrdinalIgnoreCase)) : k += 1 : u = h & k : End While
                cols.Add(u)
            Next
            Dim q = Function(s As String) """" & s.Replace("""", """""") & """"
            Using cmd As New SQLiteCommand("CREATE TABLE " & q(name) & " (" & String.Join(", ", cols.Select(q)) & ")", con)
                cmd.ExecuteNonQuery()
            End Using
            Dim marks = String.Join(", ", Enumerable.Range(0, width).Select(Function(i) "@v" & i))
            Using tr = con.BeginTransaction()
                For r As Integer = If(header, 1, 0) To rows.Count - 1
                    Using cmd As New SQLiteCommand("INSERT INTO " & q(name) & " VALUES (" & marks & ")", con)
                        For i As Integer = 0 To width - 1
                            Dim v As Object = If(i < rows(r).Length, rows(r)(i), Nothing)
                            If TypeOf v Is String AndAlso CStr(v) = "" Then v = Nothing
                            cmd.Parameters.AddWithValue("@v" & i, ToSqlite(v))
                        Next
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tr.Commit()
            End Using
        End Sub

        Public Sub LoadWorkbook(con As SQLiteConnection, path As String, header As Boolean)
            Using stream = File.Open(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader = Global.ExcelDataReader.ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim rows As New List(Of Object())
                        While reader.Read()
                            Dim values(reader.FieldCount - 1) As Object
                            For i As Integer = 0 To values.Length - 1
                                values(i) = reader.GetValue(i)
                            Next
                            rows.Add(values)
                        End While
                        AddTable(con, reader.Name & "$", rows, header)
                    Loop While reader.NextResult()
                End Using
            End Using
        End Sub

        ''' <summary>Each .csv and .txt file of the folder as a table named by its file name.</summary>
        Public Sub LoadCsvFolder(con As SQLiteConnection, folder As String, header As Boolean)
            For Each f As String In Directory.GetFiles(folder)
                Dim ext As String = IO.Path.GetExtension(f).ToLowerInvariant()
                If ext <> ".csv" AndAlso ext <> ".txt" Then Continue For
                Dim rows As New List(Of Object())
                For Each line As String In File.ReadAllLines(f)
                    If line.Trim() = "" Then Continue For
                    rows.Add(SplitCsv(line))
                Next
                AddTable(con, IO.Path.GetFileName(f), rows, header)
            Next
        End Sub

        Private Function SplitCsv(line As String) As Object()
            Dim fields As New List(Of Object)
            Dim sb As New StringBuilder()
            Dim quoted As Boolean = False
            For i As Integer = 0 To line.Length - 1
                Dim c As Char = line(i)
                If quoted Then
                    If c = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        sb.Append(c) : i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    Else
                        sb.Append(c)
                    End If
                ElseIf c = """"c Then
                    quoted = True
                ElseIf c = ","c Then
                    fields.Add(sb.ToString()) : sb.Clear()
                Else
                    sb.Append(c)
                End If
            Next
            fields.Add(sb.ToString())
            Return fields.ToArray()
        End Function
    End Module
End Namespace
