' Stand-in for the ADODB and ADOX COM libraries (ADO over the Jet, ACE and ODBC Access drivers),
' which do not exist on Linux. It holds only the members the program calls, and does the real work
' over SQLite through Mono.Data.Sqlite: each database file is a SQLite file under the name the code
' gives it (.mdb, .accdb, .DB3 alike), matched without regard to case as on Windows.
' A connection string's "Data Source=" or "DBQ=" names the file (backslashes become "/");
' "DSN=name", an ODBC data source, stands for the file name.mdb beside the executable. Provider,
' Driver, Persist Security Info and the other keys are read and ignored.
' SQL passes through as written, with only the Jet forms SQLite refuses translated (Jet.Translate).
' Values come back typed by the column's declared type, as Jet gives them; dates are stored as
' 'yyyy-MM-dd HH:mm:ss' text and yes/no values as 1/0.

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum ConnectOptionEnum
        adConnectUnspecified = -1
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Enum DataTypeEnum
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Class Connection
        Friend Db As SqliteConnection
        Friend ReadOnly Recordsets As New List(Of Recordset)

        Public Property Provider As String = ""

        Public ReadOnly Property State As Integer
            Get
                Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public Sub Open(ConnectionString As String, Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            OpenFile(ConnectionString, False)
        End Sub

        ' Opens the file the connection string names; with create (ADOX) it makes a new empty one.
        Friend Sub OpenFile(connectionString As String, create As Boolean)
            If Db IsNot Nothing Then Throw New InvalidOperationException(Jet.IsOpen)
            Dim file = Jet.FileOf(connectionString)
            If create Then
                If IO.File.Exists(file) Then Throw New IOException("Database already exists: " & file)
                IO.File.Create(file).Dispose()
            ElseIf Not IO.File.Exists(file) Then
                Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
            End If
            Dim sq = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = file}.ConnectionString)
            sq.Open()
            Db = sq
        End Sub

        ' Runs CommandText; a select comes back as an open Recordset, anything else as a closed one.
        Public Function Execute(CommandText As String) As Recordset
            Dim rs As New Recordset
            rs.Open(CommandText, Me)
            Return rs
        End Function

        ' Closing a connection closes the recordsets open on it, dropping their pending changes.
        Public Sub Close()
            If Db Is Nothing Then Throw New InvalidOperationException(Jet.IsClosed)
            For Each rs In Recordsets.ToArray()
                rs.Close()
            Next
            Db.Dispose()
            Db = Nothing
        End Sub

        ' A command with args bound in order to the "?" marks of sql.
        Friend Function Run(sql As String, args As IEnumerable(Of Object)) As SqliteCommand
            If Db Is Nothing Then Throw New InvalidOperationException(Jet.NoConnection)
            Dim c = Db.CreateCommand()
            c.CommandText = sql
            For Each a In args
                c.Parameters.Add(New SqliteParameter With {.Value = a})
            Next
            Return c
        End Function

        Friend Function Exec(sql As String, args As IEnumerable(Of Object)) As Object
            Using c = Run(sql, args)
                Return c.ExecuteScalar()
            End Using
        End Function
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Name As String, Type As DataTypeEnum, Direction As ParameterDirectionEnum, Size As Integer, Value As Object) As Parameter
            Return New Parameter With {.Value = Value}
        End Function
    End Class

    Public Class Parameters
        Friend ReadOnly Items As New List(Of Parameter)

        Public Sub Append(Item As Parameter)
            Items.Add(Item)
        End Sub
    End Class

    Public Class Parameter
        Friend Value As Object
    End Class

    ' A static cursor: Open reads every row into memory. A field set on the current row reads back
    ' at once and is written by Update, by AddNew or by MoveNext: into the select's table (the one
    ' after FROM), a new row by insert, an existing one by its rowid.
    Public Class Recordset
        Private conn As Connection
        Private table As String = ""
        Private ReadOnly names As New List(Of String), types As New List(Of String)
        Private ReadOnly rows As New List(Of Object()), ids As New List(Of Object)
        Private ReadOnly changed As New HashSet(Of Integer)
        Private pos As Integer, isNew As Boolean, opened As Boolean

        Public ReadOnly Property State As Integer
            Get
                Return If(opened, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Need(False)
                Return pos >= rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Need(False)
                Return rows.Count = 0
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Need(False)
                Return rows.Count
            End Get
        End Property

        ' Source is a select, a bare table name, an action query (it runs and the recordset stays
        ' closed) or a Command, whose parameters fill the "?" marks of its text.
        Public Sub Open(Source As Object, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            If opened Then Throw New InvalidOperationException(Jet.IsOpen)
            Dim args As New List(Of Object), sql As String
            Dim cmd = TryCast(Source, Command)
            If cmd IsNot Nothing Then
                conn = cmd.ActiveConnection
                sql = cmd.CommandText
                For Each p In cmd.Parameters.Items
                    args.Add(Jet.ToDb(p.Value, ""))
                Next
            Else
                conn = TryCast(ActiveConnection, Connection)
                sql = CStr(Source)
            End If
            If conn Is Nothing OrElse conn.Db Is Nothing Then Throw New InvalidOperationException(Jet.NoConnection)
            sql = Jet.Translate(sql.Trim())
            table = ""
            If Regex.IsMatch(sql, "^\[?[^\s\[\]]+\]?$") Then
                table = "[" & sql.Trim("["c, "]"c) & "]"
                sql = "select * from " & table
            ElseIf Regex.IsMatch(sql, "^select\b", RegexOptions.IgnoreCase) Then
                Dim m = Regex.Match(sql, "\bfrom\s*(\[[^\]]+\]|[^\s\[\],;()]+)", RegexOptions.IgnoreCase)
                If m.Success Then table = If(m.Groups(1).Value.StartsWith("["), m.Groups(1).Value, "[" & m.Groups(1).Value & "]")
            Else
                conn.Exec(sql, args)
                Return
            End If
            Load(sql, args)
            conn.Recordsets.Add(Me)
            opened = True
        End Sub

        ' Reads the rows of sql, each with its rowid when the select has one table.
        Private Sub Load(sql As String, args As List(Of Object))
            names.Clear() : types.Clear() : rows.Clear() : ids.Clear() : changed.Clear()
            pos = 0
            isNew = False
            Dim c As SqliteCommand = Nothing, r As SqliteDataReader = Nothing
            If table <> "" Then
                Try
                    c = conn.Run(Regex.Replace(sql, "^select\b", "select rowid AS [rowid~],", RegexOptions.IgnoreCase), args)
                    r = c.ExecuteReader()
                Catch ex As SqliteException
                    c.Dispose()
                End Try
            End If
            If r Is Nothing Then
                c = conn.Run(sql, args)
                r = c.ExecuteReader()
            End If
            Try
                Dim idColumn = -1
                For i = 0 To r.FieldCount - 1
                    If r.GetName(i) = "rowid~" Then
                        idColumn = i
                    Else
                        names.Add(r.GetName(i))
                        types.Add(r.GetDataTypeName(i))
                    End If
                Next
                While r.Read()
                    Dim row As New List(Of Object)
                    For i = 0 To r.FieldCount - 1
                        If i <> idColumn Then row.Add(Jet.Typed(r, i))
                    Next
                    rows.Add(row.ToArray())
                    ids.Add(If(idColumn < 0, Nothing, r.GetValue(idColumn)))
                End While
            Finally
                r.Dispose()
                c.Dispose()
            End Try
        End Sub

        Public Sub MoveNext()
            Need(True)
            If isNew OrElse changed.Count > 0 Then Update()
            pos += 1
        End Sub

        Public Sub AddNew()
            Need(False)
            If isNew OrElse changed.Count > 0 Then Update()
            rows.Add(Enumerable.Repeat(Of Object)(DBNull.Value, names.Count).ToArray())
            ids.Add(Nothing)
            pos = rows.Count - 1
            isNew = True
        End Sub

        ' Writes the current row's changed fields, then reads the row back (autonumbers, defaults,
        ' stored types).
        Public Sub Update()
            Need(True)
            If Not isNew AndAlso changed.Count = 0 Then Return
            If table = "" OrElse (Not isNew AndAlso ids(pos) Is Nothing) Then Throw New InvalidOperationException("Current Recordset does not support updating.")
            Dim cols = changed.OrderBy(Function(j) j).ToList()
            Dim args = cols.Select(Function(j) Jet.ToDb(rows(pos)(j), types(j))).ToList()
            Dim id = ids(pos)
            If isNew Then
                Dim sql = If(cols.Count = 0, " default values", " ([" & String.Join("],[", cols.Select(Function(j) names(j))) & "]) values (" & String.Join(",", cols.Select(Function(j) "?")) & ")")
                id = conn.Exec("insert into " & table & sql & "; select last_insert_rowid()", args)
            Else
                args.Add(id)
                conn.Exec("update " & table & " set " & String.Join(",", cols.Select(Function(j) "[" & names(j) & "]=?")) & " where rowid=?", args)
            End If
            isNew = False
            changed.Clear()
            Dim fresh As New Recordset With {.conn = conn}
            fresh.Load("select * from " & table & " where rowid=?", New List(Of Object) From {id})
            If fresh.rows.Count = 0 Then Return
            For j = 0 To names.Count - 1
                Dim k = fresh.Ordinal(names(j), False)
                If k >= 0 Then rows(pos)(j) = fresh.rows(0)(k)
            Next
            ids(pos) = id
        End Sub

        Public Sub Close()
            Need(False)
            opened = False
            conn.Recordsets.Remove(Me)
        End Sub

        Private Sub Need(current As Boolean)
            If Not opened Then Throw New InvalidOperationException(Jet.IsClosed)
            If current AndAlso pos >= rows.Count Then Throw New InvalidOperationException(Jet.NoRecord)
        End Sub

        ' The column a field name (any case) or number stands for.
        Friend Function Ordinal(index As Object, Optional mustExist As Boolean = True) As Integer
            If mustExist Then Need(False)
            Dim i = If(TypeOf index Is String, names.FindIndex(Function(n) String.Equals(n, CStr(index), StringComparison.OrdinalIgnoreCase)), CInt(index))
            If mustExist AndAlso (i < 0 OrElse i >= names.Count) Then Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
            Return i
        End Function

        Friend Property Value(i As Integer) As Object
            Get
                Need(True)
                Return rows(pos)(i)
            End Get
            Set(v As Object)
                Need(True)
                rows(pos)(i) = If(v, DBNull.Value)
                changed.Add(i)
            End Set
        End Property
    End Class

    Public Class Fields
        Private ReadOnly rs As Recordset

        Friend Sub New(rs As Recordset)
            Me.rs = rs
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return New Field(rs, rs.Ordinal(Index))
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset, i As Integer

        Friend Sub New(rs As Recordset, i As Integer)
            Me.rs = rs
            Me.i = i
        End Sub

        Public Property Value As Object
            Get
                Return rs.Value(i)
            End Get
            Set(v As Object)
                rs.Value(i) = v
            End Set
        End Property
    End Class

    Friend Module Jet
        Friend Const IsOpen = "Operation is not allowed when the object is open."
        Friend Const IsClosed = "Operation is not allowed when the object is closed."
        Friend Const NoConnection = "The connection cannot be used to perform this operation. It is either closed or invalid in this context."
        Friend Const NoRecord = "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record."

        ' The database file a connection string names.
        Friend Function FileOf(connectionString As String) As String
            Dim file As String = Nothing, dsn As String = Nothing
            For Each part In connectionString.Split(";"c)
                Dim eq = part.IndexOf("="c)
                If eq < 0 Then Continue For
                Dim key = part.Substring(0, eq).Trim().ToLowerInvariant()
                Dim value = part.Substring(eq + 1).Trim().Trim(""""c, "'"c).Trim()
                If value = "" Then Continue For
                If key = "data source" OrElse key = "dbq" Then file = value
                If key = "dsn" Then dsn = value
            Next
            If file Is Nothing AndAlso dsn IsNot Nothing Then file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dsn & ".mdb")
            If file Is Nothing Then Throw New ArgumentException("The connection string names no database file: " & connectionString)
            Return Resolve(file.Replace("\"c, Path.DirectorySeparatorChar))
        End Function

        ' The path with each part matched to an existing entry regardless of case, as on Windows.
        Private Function Resolve(file As String) As String
            Dim full = Path.GetFullPath(file), cur = Path.GetPathRoot(full)
            For Each part In full.Substring(cur.Length).Split(Path.DirectorySeparatorChar)
                If part = "" Then Continue For
                Dim entries = If(Directory.Exists(cur), Directory.GetFileSystemEntries(cur), New String() {})
                Dim hit = If(entries.FirstOrDefault(Function(e) Path.GetFileName(e) = part), entries.FirstOrDefault(Function(e) String.Equals(Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase)))
                cur = If(hit, Path.Combine(cur, part))
            Next
            Return cur
        End Function

        ' Rewrites, outside string literals, the Jet forms SQLite refuses: "delete * from", a bare
        ' numeric table name ("from 1" becomes "from [1]") and #date# literals.
        Friend Function Translate(sql As String) As String
            Dim parts = Regex.Split(sql, "('(?:[^']|'')*')")
            For k = 0 To parts.Length - 1 Step 2
                Dim s = Regex.Replace(parts(k), "\bdelete\s+\*\s*from\b", "delete from", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\b(from|into|update|join|table)\s+(\d+)\b", "$1 [$2]", RegexOptions.IgnoreCase)
                parts(k) = Regex.Replace(s, "#([^#]+)#",
                    Function(m)
                        Dim d As Date
                        If Date.TryParse(m.Groups(1).Value, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse Date.TryParse(m.Groups(1).Value, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return "'" & d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
                        Return m.Value
                    End Function)
            Next
            Return String.Concat(parts)
        End Function

        ' d(ate), b(oolean), s(tring), r(eal), i(nteger) or ? for a declared column type.
        Friend Function Kind(decl As String) As Char
            Dim t = If(decl, "").ToUpperInvariant()
            For Each k In {"dDATE", "dTIME", "bBIT", "bYESNO", "bBOOL", "bLOGICAL", "sCHAR", "sTEXT", "sMEMO", "sCLOB", "rREAL", "rDOUB", "rFLOA", "rSINGLE", "rCURRENCY", "rNUMERIC", "rDECIMAL", "rMONEY", "iINT", "iLONG", "iSHORT", "iCOUNTER", "iAUTOINCREMENT", "iBYTE"}
                If t.Contains(k.Substring(1)) Then Return k(0)
            Next
            Return "?"c
        End Function

        ' A stored value typed by its column's declared type; DBNull for NULL.
        Friend Function Typed(r As SqliteDataReader, i As Integer) As Object
            Dim v As Object
            Try
                v = r.GetValue(i)
            Catch ex As FormatException
                v = r.GetString(i)
            End Try
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Try
                Select Case Kind(r.GetDataTypeName(i))
                    Case "d"c
                        Dim d As Date
                        If TypeOf v Is Date OrElse Not Date.TryParse(CStr(v), d) Then Return v
                        Return d
                    Case "b"c
                        Return If(TypeOf v Is Boolean, v, CDbl(v) <> 0)
                    Case "s"c
                        Return If(TypeOf v Is Byte(), v, CStr(v))
                    Case "r"c
                        Return CDbl(v)
                End Select
                If TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
                    Dim l = CLng(v)
                    Return If(l >= Integer.MinValue AndAlso l <= Integer.MaxValue, CObj(CInt(l)), l)
                End If
            Catch ex As InvalidCastException
            End Try
            Return v
        End Function

        ' A value as stored in a column of the declared type: dates as 'yyyy-MM-dd HH:mm:ss' and
        ' yes/no as 1/0, both as text (CStr) in a text column.
        Friend Function ToDb(v As Object, decl As String) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Dim text = Kind(decl) = "s"c
            If TypeOf v Is Date Then Return If(text, CStr(v), CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
            If TypeOf v Is Boolean Then Return If(text, CStr(v), CObj(If(CBool(v), 1, 0)))
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v)
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
            Return v
        End Function
    End Module

End Namespace

Namespace ADOX

    ' ADOX.Catalog: Create makes a new empty database file and leaves it open as ActiveConnection.
    Public Class Catalog
        Public Property ActiveConnection As Object

        Public Function Create(ConnectString As String) As Object
            Dim c As New ADODB.Connection
            c.OpenFile(ConnectString, True)
            ActiveConnection = c
            Return c
        End Function
    End Class

End Namespace
