' Stand-in for the device's database engine (InTheHand.AdoceNet) over SQLite: the classes and
' members that the program uses, handing the real work to Mono.Data.Sqlite. A device path such
' as \HDBSetting.cdb is a file of this machine (/HDBSetting.cdb).
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace InTheHand.AdoceNet

    Public Enum LockType
        Optimistic
        OptimisticLock
        adLockOptimistic
        OpenDynamic
    End Enum

    Public Enum Bookmarks
        Beginning
    End Enum

    ''' <summary>
    ''' Names, paths and column types as the device SQL writes them, shared by the classes below.
    ''' </summary>
    Friend Module DeviceSql

        ' A name is [bracketed] (where ]] stands for ]), "quoted" (where "" stands for ") or plain.
        Public Const NamePattern As String = "(\[(?:[^\]]|\]\])*\]|""(?:[^""]|"""")*""|\w+)"
        Public Const Options As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        ''' <summary>[a]]b], "a""b" and a give a]b, a"b and a.</summary>
        Public Function Unquote(ByVal token As String) As String
            If token.StartsWith("[") Then Return token.Substring(1, token.Length - 2).Replace("]]", "]")
            If token.StartsWith("""") Then Return token.Substring(1, token.Length - 2).Replace("""""", """")
            Return token
        End Function

        Public Function Quote(ByVal name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Public Function Requote(ByVal token As String) As String
            Return Quote(Unquote(token))
        End Function

        ''' <summary>\Folder\My.cdb is Folder/My.cdb under this machine's root.</summary>
        Public Function LocalPath(ByVal path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        ''' <summary>A declared type without its size: "varchar (30)" gives "varchar", "INT" "int".</summary>
        Public Function KindOf(ByVal declared As String) As String
            Return Regex.Replace(Regex.Replace(LCase(If(declared, "")), "\(.*", ""), "\s+", " ").Trim()
        End Function

        Public Function DbTypeOf(ByVal kind As String) As DbType
            Select Case kind
                Case "varchar" : Return DbType.StringFixedLength
                Case "text" : Return DbType.String
                Case "int", "integer" : Return DbType.Int32
                Case "smallint" : Return DbType.Int16
                Case "float" : Return DbType.Double
                Case "datetime" : Return DbType.DateTime
                Case "bit" : Return DbType.Boolean
                Case Else : Return DbType.Object ' long varbinary, and a type the program doesn't write
            End Select
        End Function

        ''' <summary>
        ''' The value in the type of its column where it converts (varchar and text String, int
        ''' Integer, smallint Short, float Double, datetime Date, bit Boolean), else as it is. An
        ''' empty text is NULL in a typed column that is not text.
        ''' </summary>
        Public Function ToColumnType(ByVal kind As String, ByVal value As Object) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            If TypeOf value Is String AndAlso CStr(value) = "" AndAlso kind <> "" _
               AndAlso kind <> "varchar" AndAlso kind <> "text" Then Return DBNull.Value
            Try
                Select Case kind
                    Case "varchar", "text" : Return CStr(value)
                    Case "int", "integer" : Return CInt(value)
                    Case "smallint" : Return CShort(value)
                    Case "float" : Return CDbl(value)
                    Case "datetime" : Return CDate(value)
                    Case "bit" : Return CBool(value)
                End Select
            Catch ex As InvalidCastException
            Catch ex As OverflowException
            End Try
            Return value
        End Function

    End Module

    Public Class Connection
        Implements IDisposable

        ' The catalog that the program lists its tables from: a row per user table with flag 0,
        ' and the catalog itself with a non-zero flag, as a system table.
        Private Const Catalog As String = _
            "CREATE TEMP VIEW MSysTables AS " & _
            "SELECT name AS TableName, 0 AS TableFlags FROM main.sqlite_master " & _
            "WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' " & _
            "UNION ALL SELECT 'MSysTables', 1"

        Friend Db As SqliteConnection
        Private isOpen As Boolean

        Public Sub New()
        End Sub

        ''' <summary>Opens no file: a connection opened so is for CREATE DATABASE.</summary>
        Public Sub Open()
            Close()
            isOpen = True
        End Sub

        ''' <summary>Opens an existing database file, and throws when there is none.</summary>
        Public Sub Open(ByVal path As String)
            Close()
            Dim file As String = LocalPath(path)
            If Not IO.File.Exists(file) Then
                Throw New IO.FileNotFoundException("The database file was not found: " & path, file)
            End If
            Dim builder As New SqliteConnectionStringBuilder()
            builder.DataSource = file
            Db = New SqliteConnection(builder.ConnectionString)
            Try
                Db.Open()
                Run(Catalog)
            Catch
                Close()
                Throw
            End Try
            isOpen = True
            ConnectionString = path
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Dispose()
            Db = Nothing
            isOpen = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return If(isOpen, ConnectionState.Open, ConnectionState.Closed)
            End Get
        End Property

        Public Property ConnectionString() As String

        ''' <summary>
        ''' Runs one statement in the device dialect and gives the number of rows it changed.
        ''' </summary>
        Public Function Execute(ByVal sql As String) As Integer
            If Not isOpen Then Throw New InvalidOperationException("The connection is not open.")
            Dim m As Match = Regex.Match(sql, "^\s*CREATE\s+DATABASE\s+'((?:[^']|'')*)'\s*;?\s*$", Options)
            If m.Success Then
                ' An empty file is an empty SQLite database.
                Dim file As String = LocalPath(m.Groups(1).Value.Replace("''", "'"))
                If IO.File.Exists(file) Then Throw New IO.IOException("The database file already exists: " & file)
                SqliteConnection.CreateFile(file)
                Return 0
            End If
            Return Run(ToSqlite(sql))
        End Function

        Public Function ExecuteNonQuery(ByVal sql As String) As Integer
            Return Execute(sql)
        End Function

        ''' <summary>
        ''' The device's ALTER TABLE statements in SQLite's words. Any other statement is the same in
        ''' both.
        ''' </summary>
        Private Function ToSqlite(ByVal sql As String) As String
            Dim alter As String = "^\s*ALTER\s+TABLE\s+" & NamePattern & "\s+"
            Dim ending As String = "\s*;?\s*$"
            Dim m As Match = Regex.Match(sql, alter & "TO\s+" & NamePattern & ending, Options)
            If m.Success Then Return "ALTER TABLE " & Requote(m.Groups(1).Value) & " RENAME TO " & Requote(m.Groups(2).Value)

            m = Regex.Match(sql, alter & "RENAME\s+(?:COLUMN\s+)?" & NamePattern & "\s+TO\s+" & NamePattern & ending, Options)
            If m.Success Then Return "ALTER TABLE " & Requote(m.Groups(1).Value) & " RENAME COLUMN " & _
                                     Requote(m.Groups(2).Value) & " TO " & Requote(m.Groups(3).Value)

            m = Regex.Match(sql, alter & "DROP\s+(?:COLUMN\s+)?" & NamePattern & ending, Options)
            If m.Success Then
                ' SQLite drops no indexed column, so the column's indexes go first.
                DropIndexes(Unquote(m.Groups(1).Value), Unquote(m.Groups(2).Value))
                Return "ALTER TABLE " & Requote(m.Groups(1).Value) & " DROP COLUMN " & Requote(m.Groups(2).Value)
            End If

            m = Regex.Match(sql, alter & "ADD\s+(?:COLUMN\s+)?" & NamePattern & "(.*)$", Options)
            If m.Success Then Return "ALTER TABLE " & Requote(m.Groups(1).Value) & " ADD COLUMN " & _
                                     Requote(m.Groups(2).Value) & m.Groups(3).Value
            Return sql
        End Function

        Private Sub DropIndexes(ByVal table As String, ByVal column As String)
            Dim indexes As New List(Of String)
            Using cmd As SqliteCommand = Command( _
                "SELECT DISTINCT l.name FROM pragma_index_list(@t) AS l, pragma_index_info(l.name) AS i " & _
                "WHERE l.origin = 'c' AND i.name = @c COLLATE NOCASE")
                cmd.Parameters.AddWithValue("@t", table)
                cmd.Parameters.AddWithValue("@c", column)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        indexes.Add(r.GetString(0))
                    End While
                End Using
            End Using
            For Each index As String In indexes
                Run("DROP INDEX " & Quote(index))
            Next
        End Sub

        ''' <summary>True for a table of the file, whose rows have a rowid (not a view).</summary>
        Friend Function IsTable(ByVal name As String) As Boolean
            Using cmd As SqliteCommand = Command( _
                "SELECT count(*) FROM main.sqlite_master WHERE type = 'table' AND name = @n COLLATE NOCASE")
                cmd.Parameters.AddWithValue("@n", name)
                Return CLng(cmd.ExecuteScalar()) > 0
            End Using
        End Function

        Friend Function Command(ByVal sql As String) As SqliteCommand
            If Db Is Nothing Then Throw New InvalidOperationException("No database file is open.")
            Dim cmd As SqliteCommand = Db.CreateCommand()
            cmd.CommandText = sql
            Return cmd
        End Function

        Private Function Run(ByVal sql As String) As Integer
            Using cmd As SqliteCommand = Command(sql)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

    End Class

    ''' <summary>
    ''' The rows of a table or a SELECT, all read at once, with a cursor over them. Rows of a table
    ''' (a table name, or SELECT * FROM the table with WHERE or ORDER BY) are written back by their
    ''' rowid; other sources are read-only. The cursor follows the current row of the rows'
    ''' binding, which every form's BindingContext shares.
    ''' </summary>
    Public Class Recordset
        Implements IDisposable, IEnumerable, IListSource, ICurrencyManagerProvider

        Private conn As Connection
        Private tableName As String ' Nothing when read-only
        Friend Names As String() = {}
        Friend Declared As String() = {}
        Friend Kinds As String() = {}
        Private table As New DataTable()
        Private ReadOnly rowids As New Dictionary(Of DataRow, Long)
        Private pos As Integer
        Private gap As Boolean ' the current row was deleted: pos is the row after it
        Private editRow As DataRow ' the new or edited row until Update
        Private adding As Boolean
        Private ReadOnly binding As New BindingContext()
        Private WithEvents follower As CurrencyManager

        Public Sub New()
        End Sub

        Public Sub Open(ByVal source As String, ByVal conn As Connection)
            Open(source, conn, LockType.Optimistic)
        End Sub

        Public Sub Open(ByVal source As String, ByVal conn As Connection, ByVal lock As LockType)
            If conn Is Nothing OrElse conn.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The connection is not open.")
            End If
            Close()
            ' The source is a table name, SELECT * FROM a table (updatable) or another SELECT.
            Dim sql As String = source.Trim().TrimEnd(";"c).Trim()
            Dim m As Match = Regex.Match(sql, "^SELECT\s+\*\s+FROM\s+" & NamePattern & _
                                              "(?:\s+(?:WHERE|ORDER)\b.*)?$", Options)
            tableName = Nothing
            If m.Success Then
                tableName = Unquote(m.Groups(1).Value)
            ElseIf Not Regex.IsMatch(sql, "^(SELECT|WITH)\b", Options) Then
                tableName = Unquote(sql)
                sql = "SELECT * FROM " & Quote(tableName)
            End If
            If tableName IsNot Nothing AndAlso Not conn.IsTable(tableName) Then tableName = Nothing
            If tableName IsNot Nothing Then sql = Regex.Replace(sql, "^SELECT\s+", "SELECT rowid, ", Options)
            Me.conn = conn
            Read(sql)
        End Sub

        Private Sub Read(ByVal sql As String)
            Dim first As Integer = If(tableName Is Nothing, 0, 1) ' past the rowid
            Dim n As Integer
            Using cmd As SqliteCommand = conn.Command(sql)
                Using r As SqliteDataReader = cmd.ExecuteReader(CommandBehavior.SchemaOnly)
                    n = r.FieldCount
                    ReDim Names(n - first - 1), Declared(n - first - 1), Kinds(n - first - 1)
                    For i As Integer = first To n - 1
                        Names(i - first) = r.GetName(i)
                        Declared(i - first) = If(r.GetDataTypeName(i), "")
                        Kinds(i - first) = KindOf(Declared(i - first))
                    Next
                End Using
                ClearRows()

                ' Mono.Data.Sqlite reads a value as its column's declared type says, and loses what
                ' doesn't fit ('abc' in an int column reads 0). So each value is read as typeof()
                ' says it is stored, and then converted here.
                Dim columns(n - 1) As String, picks(n - 1) As String
                For i As Integer = 0 To n - 1
                    columns(i) = "c" & i
                    picks(i) = "typeof(c" & i & "), c" & i
                Next
                cmd.CommandText = "WITH q(" & String.Join(", ", columns) & ") AS (" & sql & vbLf & ") " & _
                                  "SELECT " & String.Join(", ", picks) & " FROM q"
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim row As DataRow = table.NewRow()
                        For i As Integer = first To n - 1
                            row(i - first) = ToColumnType(Kinds(i - first), Stored(r, 2 * i))
                        Next
                        table.Rows.Add(row)
                        If first = 1 Then rowids(row) = r.GetInt64(1)
                    End While
                End Using
            End Using
            pos = 0
        End Sub

        ''' <summary>The value after its typeof() in column i of the reader, as it is stored.</summary>
        Private Shared Function Stored(ByVal r As SqliteDataReader, ByVal i As Integer) As Object
            Select Case r.GetString(i)
                Case "integer" : Return r.GetInt64(i + 1)
                Case "real" : Return r.GetDouble(i + 1)
                Case "text" : Return r.GetString(i + 1)
                Case "blob"
                    Dim bytes(CInt(r.GetBytes(i + 1, 0, Nothing, 0, 0)) - 1) As Byte
                    r.GetBytes(i + 1, 0, bytes, 0, bytes.Length)
                    Return bytes
                Case Else : Return DBNull.Value
            End Select
        End Function

        ''' <summary>
        ''' Empties the rows. The same DataTable is kept when the columns stay the same, so that a
        ''' grid bound to this recordset shows what a new Open of it reads. Such a grid is moved to
        ''' the first row first, so that no current row of it lies past the rows read.
        ''' </summary>
        Private Sub ClearRows()
            rowids.Clear()
            Dim same As Boolean = table.Columns.Count = Names.Length
            For i As Integer = 0 To Names.Length - 1
                same = same AndAlso table.Columns(i).Caption = Names(i)
            Next
            If same Then
                If follower IsNot Nothing Then follower.Position = 0
                table.Rows.Clear()
                Return
            End If
            table = New DataTable()
            For Each name As String In Names
                Dim unique As String = name
                While table.Columns.Contains(unique)
                    unique &= "_"
                End While
                table.Columns.Add(unique, GetType(Object)).Caption = name
            Next
        End Sub

        Public Sub Close()
            Commit()
            conn = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields() As FieldCollection
            Get
                Return New FieldCollection(Me, Nothing)
            End Get
        End Property

        ''' <summary>The row that the fields read: the new or edited one, else the current one.</summary>
        Friend ReadOnly Property CurrentRow() As DataRow
            Get
                If editRow IsNot Nothing Then Return editRow
                If gap OrElse BOF OrElse EOF Then
                    Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                End If
                Return table.Rows(pos)
            End Get
        End Property

        Friend Sub SetField(ByVal index As Integer, ByVal value As Object)
            CheckUpdatable()
            If editRow Is Nothing Then
                Dim row As DataRow = CurrentRow
                editRow = table.NewRow()
                editRow.ItemArray = row.ItemArray
                adding = False
            End If
            editRow(index) = ToColumnType(Kinds(index), value)
        End Sub

        Private Sub CheckUpdatable()
            If tableName Is Nothing Then
                Throw New InvalidOperationException("The recordset is read-only: its source is not a table.")
            End If
        End Sub

        Public Sub AddNew()
            Commit()
            CheckUpdatable()
            editRow = table.NewRow()
            adding = True
        End Sub

        ''' <summary>Writes the new or edited row to the file; the cursor is on it after.</summary>
        Public Sub Update()
            If editRow Is Nothing Then Return
            Dim row As DataRow = editRow
            editRow = Nothing
            Dim columns(Names.Length - 1) As String, values(Names.Length - 1) As String
            Using cmd As SqliteCommand = conn.Command("")
                For i As Integer = 0 To Names.Length - 1
                    columns(i) = Quote(Names(i))
                    values(i) = "@p" & i
                    cmd.Parameters.AddWithValue(values(i), row(i))
                Next
                If adding Then
                    cmd.CommandText = "INSERT INTO " & Quote(tableName) & " (" & String.Join(", ", columns) & _
                                      ") VALUES (" & String.Join(", ", values) & ")"
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    cmd.CommandText = "SELECT last_insert_rowid()"
                    rowids(row) = CLng(cmd.ExecuteScalar())
                    table.Rows.Add(row)
                    pos = table.Rows.Count - 1
                    gap = False
                Else
                    For i As Integer = 0 To Names.Length - 1
                        columns(i) &= " = " & values(i)
                    Next
                    cmd.CommandText = "UPDATE " & Quote(tableName) & " SET " & String.Join(", ", columns) & _
                                      " WHERE rowid = @id"
                    cmd.Parameters.AddWithValue("@id", rowids(table.Rows(pos)))
                    cmd.ExecuteNonQuery()
                    table.Rows(pos).ItemArray = row.ItemArray
                End If
            End Using
        End Sub

        ''' <summary>As in ADO, leaving a new or edited row writes it.</summary>
        Private Sub Commit()
            If editRow IsNot Nothing Then Update()
        End Sub

        ''' <summary>
        ''' Deletes the current row from the file and from the recordset. The cursor stays in its
        ''' place, so that MoveNext goes on to the row after it; a bound recordset's binding puts it
        ''' there at once. A binding on the last row first moves to the row before it, so that no
        ''' current row of a bound grid lies past the rows left.
        ''' </summary>
        Public Sub Delete()
            CheckUpdatable()
            If editRow IsNot Nothing AndAlso adding Then
                editRow = Nothing ' a new row not yet written is only dropped
                Return
            End If
            editRow = Nothing
            Dim row As DataRow = CurrentRow
            Using cmd As SqliteCommand = conn.Command("DELETE FROM " & Quote(tableName) & " WHERE rowid = @id")
                cmd.Parameters.AddWithValue("@id", rowids(row))
                cmd.ExecuteNonQuery()
            End Using
            rowids.Remove(row)
            gap = True
            If follower IsNot Nothing AndAlso follower.Position = follower.Count - 1 Then follower.Position -= 1
            table.Rows.Remove(row)
        End Sub

        Public Sub MoveNext()
            Commit()
            If Not gap Then pos += 1
            MoveTo(pos)
        End Sub

        Public Sub MovePrevious()
            Commit()
            MoveTo(pos - 1)
        End Sub

        Public Sub MoveFirst()
            Commit()
            MoveTo(0)
        End Sub

        Public Sub MoveLast()
            Commit()
            MoveTo(Count - 1)
        End Sub

        ''' <summary>Move(n, Bookmarks.Beginning) goes to row n + 1.</summary>
        Public Sub Move(ByVal n As Integer, ByVal start As Bookmarks)
            Commit()
            MoveTo(n)
        End Sub

        ''' <summary>Goes to the row of 0-based index, or to BOF before the first or EOF past the last.</summary>
        Private Sub MoveTo(ByVal index As Integer)
            pos = Math.Max(-1, Math.Min(index, Count))
            gap = False
        End Sub

        Public ReadOnly Property EOF() As Boolean
            Get
                Return Count = 0 OrElse pos >= Count
            End Get
        End Property

        Public ReadOnly Property BOF() As Boolean
            Get
                Return Count = 0 OrElse pos < 0
            End Get
        End Property

        ''' <summary>
        ''' The 1-based number of the current row; off the rows it is ADO's -1 (empty), -2 (BOF) or
        ''' -3 (EOF). Setting it out of 1 to Count throws.
        ''' </summary>
        Public Property AbsolutePosition() As Integer
            Get
                If Count = 0 Then Return -1
                If BOF Then Return -2
                If EOF Then Return -3
                Return pos + 1
            End Get
            Set(ByVal value As Integer)
                Commit()
                If value < 1 OrElse value > Count Then
                    Throw New ArgumentOutOfRangeException("AbsolutePosition", value, _
                                                          "There is no record " & value & " of " & Count & ".")
                End If
                MoveTo(value - 1)
            End Set
        End Property

        ''' <summary>The rowid of the current row, or its position in a read-only recordset.</summary>
        Public ReadOnly Property Bookmark() As Object
            Get
                If BOF OrElse EOF Then Return Nothing
                Dim rowid As Long
                If rowids.TryGetValue(table.Rows(pos), rowid) Then Return rowid
                Return pos + 1
            End Get
        End Property

        ''' <summary>Gives the fields of each row in turn.</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim rows As New List(Of FieldCollection)
            For Each row As DataRow In table.Rows
                rows.Add(New FieldCollection(Me, row))
            Next
            Return rows.GetEnumerator()
        End Function

        Public ReadOnly Property ContainsListCollection() As Boolean Implements IListSource.ContainsListCollection
            Get
                Return False
            End Get
        End Property

        ''' <summary>The rows for binding, which follows AddNew, Update and Delete.</summary>
        Public Function GetList() As IList Implements IListSource.GetList
            Return table.DefaultView
        End Function

        Public ReadOnly Property CurrencyManager() As CurrencyManager Implements ICurrencyManagerProvider.CurrencyManager
            Get
                follower = binding(table.DefaultView)
                Return follower
            End Get
        End Property

        Public Function GetRelatedCurrencyManager(ByVal dataMember As String) As CurrencyManager _
            Implements ICurrencyManagerProvider.GetRelatedCurrencyManager
            Return binding(table.DefaultView, dataMember)
        End Function

        ''' <summary>A position set on the binding, or a deleted row's successor, becomes the current row.</summary>
        Private Sub follower_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles follower.CurrentChanged
            MoveTo(follower.Position)
        End Sub

    End Class

    ''' <summary>The fields of the current row, or of one row given by For Each.</summary>
    Public Class FieldCollection

        Private ReadOnly rs As Recordset
        Private ReadOnly row As DataRow

        Friend Sub New(ByVal rs As Recordset, ByVal row As DataRow)
            Me.rs = rs
            Me.row = row
        End Sub

        ''' <summary>The field of that name, in any case.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                For i As Integer = 0 To Count - 1
                    If String.Compare(rs.Names(i), name, True) = 0 Then Return New Field(rs, row, i)
                Next
                Throw New ArgumentException("Item cannot be found in the collection " & _
                                            "corresponding to the requested name: " & name)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Field
            Get
                If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException("index")
                Return New Field(rs, row, index)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return rs.Names.Length
            End Get
        End Property

    End Class

    Public Class Field

        Private ReadOnly rs As Recordset
        Private ReadOnly row As DataRow ' Nothing for the recordset's current row
        Private ReadOnly index As Integer

        Friend Sub New(ByVal rs As Recordset, ByVal row As DataRow, ByVal index As Integer)
            Me.rs = rs
            Me.row = row
            Me.index = index
        End Sub

        ''' <summary>The value in its column's type; NULL is DBNull.</summary>
        Public Property Value() As Object
            Get
                Dim source As DataRow = If(row, rs.CurrentRow)
                Return source(index)
            End Get
            Set(ByVal value As Object)
                If row IsNot Nothing Then
                    Throw New InvalidOperationException("The fields of a row given by For Each are read-only.")
                End If
                rs.SetField(index, value)
            End Set
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return rs.Names(index)
            End Get
        End Property

        Public ReadOnly Property Type() As DbType
            Get
                Return DbTypeOf(rs.Kinds(index))
            End Get
        End Property

        ''' <summary>The n of varchar (n); 0 for the other types.</summary>
        Public ReadOnly Property DefinedSize() As Integer
            Get
                Dim m As Match = Regex.Match(rs.Declared(index), "^\s*varchar\s*\(\s*(\d+)", RegexOptions.IgnoreCase)
                Return If(m.Success, CInt(m.Groups(1).Value), 0)
            End Get
        End Property

        ''' <summary>The value as text: "" for NULL, "True" or "False" for bit.</summary>
        Public Overrides Function ToString() As String
            Dim v As Object = Value
            If IsDBNull(v) Then Return ""
            If TypeOf v Is Byte() Then Return v.ToString()
            Return CStr(v)
        End Function

    End Class

End Namespace
