' Stand-in for the Jet database engine as the program uses it through DAO (DBEngine, Database,
' Recordset, Fields, Field, TableDefs, TableDef), kept in SQLite through Mono.Data.Sqlite.
' The file keeps its name (zk.mdb); the password given to CreateDatabase is stored in it
' (table MSysPassword) and every open must give the same one. Jet SQL is adapted on the way in
' (see JetFile.Translate) and values come back in the column's declared Jet type.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.DAO

    Public Class DBEngine
        ' DAO's DBEngine is a single engine: its transaction covers every database open in it.
        Friend Shared OpenDbs As New List(Of Database)
        Friend Shared InTrans As Boolean

        ''' <summary>
        ''' The options and isReadOnly arguments are ignored, so the file always opens shared and
        ''' writable, where DAO would honour an exclusive or read-only open.
        ''' </summary>
        Public Function OpenDatabase(ByVal name As String, Optional ByVal options As Object = Nothing,
                                     Optional ByVal isReadOnly As Object = Nothing, Optional ByVal connect As String = "") As Database
            Dim db As New Database(JetFile.Connect(name, JetFile.Pwd(connect)))
            OpenDbs.Add(db)
            If InTrans Then JetFile.Exec(db.Cn, "begin")
            Return db
        End Function

        ''' <summary>
        ''' Only the pwd= part of the locale string is used; the collating order DAO reads from it
        ''' is ignored, since text here always compares with the JET collation.
        ''' </summary>
        Public Sub CreateDatabase(ByVal name As String, ByVal locale As String)
            Dim path As String = JetFile.MapPath(name)
            If System.IO.File.Exists(path) Then Throw New Exception("Database already exists.")
            Using cn As New SqliteConnection(JetFile.ConnString(path))
                cn.Open()
                JetFile.Exec(cn, "create table MSysPassword (pwd text)")
                JetFile.Exec(cn, "insert into MSysPassword values (?)", JetFile.Pwd(locale))
            End Using
        End Sub

        ' The fifth argument carries the source password (";pwd=..."); the copy keeps it.
        Public Sub CompactDatabase(ByVal srcName As String, ByVal dstName As String, Optional ByVal dstLocale As Object = Nothing,
                                   Optional ByVal options As Object = Nothing, Optional ByVal srcLocale As Object = Nothing)
            ' dstLocale and options are ignored, so the copy cannot be given a new password or
            ' collating order, which DAO allows through dstLocale.
            Dim dst As String = JetFile.MapPath(dstName)
            If System.IO.File.Exists(dst) Then Throw New Exception("Database already exists.")
            Using cn As SqliteConnection = JetFile.Connect(srcName, JetFile.Pwd(CStr(srcLocale)))
                JetFile.Exec(cn, "vacuum into ?", dst)
            End Using
        End Sub

        ''' <summary>
        ''' A second BeginTrans before commit or rollback sends SQLite another begin, which it
        ''' refuses; DAO nests transactions instead.
        ''' </summary>
        Public Sub BeginTrans()
            For Each db As Database In OpenDbs
                JetFile.Exec(db.Cn, "begin")
            Next
            InTrans = True
        End Sub

        Public Sub CommitTrans(Optional ByVal options As Integer = 0)
            EndTrans("commit")
        End Sub

        Public Sub Rollback()
            EndTrans("rollback")
        End Sub

        Private Sub EndTrans(ByVal sql As String)
            ' Commit or rollback with no transaction open returns quietly here, where DAO raises
            ' an error.
            If Not InTrans Then Return
            InTrans = False
            For Each db As Database In OpenDbs
                Try
                    JetFile.Exec(db.Cn, sql)
                Catch ex As SqliteException When sql = "rollback"
                    ' SQLite had already rolled this one back after the failing statement.
                End Try
            Next
        End Sub
    End Class

    Public Class Database
        Friend Cn As SqliteConnection

        Friend Sub New(ByVal connection As SqliteConnection)
            Cn = connection
        End Sub

        ''' <summary>
        ''' type, options and lockEdit are ignored: every recordset is a read-only copy of all rows,
        ''' taken when it is opened, with no AddNew, Edit or Update, whatever kind DAO would have
        ''' opened.
        ''' </summary>
        Public Function OpenRecordset(ByVal sql As String, Optional ByVal type As Object = Nothing,
                                      Optional ByVal options As Object = Nothing, Optional ByVal lockEdit As Object = Nothing) As Recordset
            Return New Recordset(JetFile.Query(Cn, sql))
        End Function

        ' Without dbFailOnError (128) Jet skips the rows that break a key or not null and raises
        ' no error; errors in the statement itself are thrown.
        Public Sub Execute(ByVal sql As String, Optional ByVal options As Object = Nothing)
            Dim failOnError As Boolean = IsNumeric(options) AndAlso (CInt(options) And 128) <> 0
            JetFile.Run(Cn, sql, Not failOnError)
        End Sub

        ' Closing inside a transaction rolls this database's part back, as Jet does.
        Public Sub Close()
            If Cn Is Nothing Then Return
            DBEngine.OpenDbs.Remove(Me)
            Cn.Close()
            Cn = Nothing
        End Sub

        Public ReadOnly Property TableDefs() As TableDefs
            Get
                ' Built afresh from the file on each read, so tables made by SQL show at once;
                ' DAO's TableDefs collection only picks them up after Refresh.
                Dim defs As New TableDefs
                Dim names As JetResult = JetFile.Query(Cn, "select name from sqlite_master where type = 'table' and name not like 'sqlite%' order by name")
                For Each row As Object() In names.Rows
                    Dim name As String = CStr(row(0))
                    Dim cols As JetResult = JetFile.Query(Cn, "select * from """ & name & """ where 0")
                    defs.Items.Add(New TableDef(name, If(name.StartsWith("MSys"), &H80000002, 0), New Fields(cols, Nothing)))
                Next
                Return defs
            End Get
        End Property
    End Class

    Public Class Recordset
        Private ReadOnly data As JetResult
        Friend Pos As Integer

        Friend Sub New(ByVal result As JetResult)
            data = result
        End Sub

        Public ReadOnly Property RecordCount() As Integer
            Get
                ' Gives the full row count at once; in DAO a dynaset or snapshot counts only the
                ' rows visited until MoveLast has been called.
                Return data.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF() As Boolean
            Get
                Return Pos >= data.Rows.Count
            End Get
        End Property

        Public Sub MoveFirst()
            If data.Rows.Count = 0 Then Throw New Exception("No current record.")
            Pos = 0
        End Sub

        Public Sub MoveLast()
            If data.Rows.Count = 0 Then Throw New Exception("No current record.")
            Pos = data.Rows.Count - 1
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New Exception("No current record.")
            Pos += 1
        End Sub

        ''' <summary>
        ''' Closing does nothing, so the recordset can still be read afterwards; in DAO any use of a
        ''' closed recordset raises an error.
        ''' </summary>
        Public Sub Close()
        End Sub

        Public ReadOnly Property Fields() As Fields
            Get
                Return New Fields(data, Me)
            End Get
        End Property

        Friend Function CurrentRow() As Object()
            If EOF Then Throw New Exception("No current record.")
            Return data.Rows(Pos)
        End Function
    End Class

    Public Class Fields
        Private ReadOnly data As JetResult
        Private ReadOnly rs As Recordset

        Friend Sub New(ByVal result As JetResult, ByVal owner As Recordset)
            data = result
            rs = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return data.Names.Count
            End Get
        End Property

        ' By name (any case) or by position.
        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                If TypeOf index Is String Then
                    Dim i As Integer = data.Names.FindIndex(Function(n) String.Equals(n, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If i < 0 Then Throw New Exception("Item not found in this collection.")
                    Return New Field(rs, i)
                End If
                If CInt(index) < 0 OrElse CInt(index) >= data.Names.Count Then Throw New Exception("Item not found in this collection.")
                Return New Field(rs, CInt(index))
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset
        Private ReadOnly col As Integer

        Friend Sub New(ByVal owner As Recordset, ByVal index As Integer)
            rs = owner
            col = index
        End Sub

        Public ReadOnly Property Value() As Object
            Get
                Return rs.CurrentRow()(col)
            End Get
        End Property
    End Class

    Public Class TableDefs
        Implements IEnumerable
        Friend Items As New List(Of TableDef)

        Default Public ReadOnly Property Item(ByVal name As String) As TableDef
            Get
                For Each t As TableDef In Items
                    If String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase) Then Return t
                Next
                Throw New Exception("Item not found in this collection.")
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class TableDef
        Private ReadOnly tbName As String
        Private ReadOnly tbAttributes As Integer
        Private ReadOnly tbFields As Fields

        Public Sub New()
        End Sub

        Friend Sub New(ByVal name As String, ByVal attributes As Integer, ByVal cols As Fields)
            tbName = name
            tbAttributes = attributes
            tbFields = cols
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return tbName
            End Get
        End Property

        ' 0 for a user table, dbSystemObject for MSys tables.
        Public ReadOnly Property Attributes() As Integer
            Get
                Return tbAttributes
            End Get
        End Property

        Public ReadOnly Property Fields() As Fields
            Get
                Return tbFields
            End Get
        End Property
    End Class

    ' A query's column names and rows, values already in their Jet types.
    Friend Class JetResult
        Friend Names As New List(Of String)
        Friend Rows As New List(Of Object())
    End Class

    ' Jet text order: case, width, hiragana/katakana and trailing blanks do not count.
    <SqliteFunction(Name:="JET", FuncType:=FunctionType.Collation)>
    Friend Class JetCollation
        Inherits SqliteFunction

        Public Overrides Function Compare(ByVal param1 As String, ByVal param2 As String) As Integer
            Return String.CompareOrdinal(Fold(param1), Fold(param2))
        End Function

        Private Shared Function Fold(ByVal s As String) As String
            For Each ch As Char In s
                If AscW(ch) > 127 Then
                    s = s.Normalize(System.Text.NormalizationForm.FormKC)
                    Exit For
                End If
            Next
            Dim b As New System.Text.StringBuilder(s.Length)
            For Each ch As Char In s
                If ch >= ChrW(&H3041) AndAlso ch <= ChrW(&H3096) Then ch = ChrW(AscW(ch) + &H60)
                b.Append(Char.ToUpperInvariant(ch))
            Next
            Return b.ToString().TrimEnd(" "c)
        End Function
    End Class

    ' The SQLite file behind both stand-ins (DAO here, OleDb in OleDb.vb).
    Friend NotInheritable Class JetFile
        Private Const IC As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetCollation))
        End Sub

        ' Native SQLite does not see MONO_IOMAP.
        Friend Shared Function MapPath(ByVal name As String) As String
            Return name.Replace("\", "/")
        End Function

        Friend Shared Function ConnString(ByVal path As String) As String
            Dim b As New SqliteConnectionStringBuilder
            b.DataSource = path
            Return b.ToString()
        End Function

        ' The pwd= value of a connect string such as ";LANGID=0x0411;CP=932;COUNTRY=0;pwd=x".
        Friend Shared Function Pwd(ByVal connect As String) As String
            Dim m As Match = Regex.Match(If(connect, ""), "(?:^|;)\s*pwd\s*=([^;]*)", RegexOptions.IgnoreCase)
            Return If(m.Success, m.Groups(1).Value, "")
        End Function

        Friend Shared Function Connect(ByVal name As String, ByVal password As String) As SqliteConnection
            Dim path As String = MapPath(name)
            If Not System.IO.File.Exists(path) Then Throw New System.IO.FileNotFoundException("Could not find file '" & name & "'.")
            Dim cn As New SqliteConnection(ConnString(path))
            cn.Open()
            Dim stored As String
            Try
                stored = CStr(Query(cn, "select pwd from MSysPassword").Rows(0)(0))
            Catch ex As Exception
                cn.Close()
                Throw New Exception("Unrecognized database format '" & name & "'.", ex)
            End Try
            If stored <> "" AndAlso stored <> password Then
                cn.Close()
                Throw New Exception("Not a valid password.")
            End If
            Return cn
        End Function

        Friend Shared Sub Exec(ByVal cn As SqliteConnection, ByVal sql As String, ByVal ParamArray args() As Object)
            Using cmd As SqliteCommand = Command(cn, sql, args)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ' Runs one Jet statement. skipRowErrors: rows breaking a unique key or not null are skipped.
        Friend Shared Function Run(ByVal cn As SqliteConnection, ByVal sql As String, ByVal skipRowErrors As Boolean,
                                   ByVal ParamArray args() As Object) As Integer
            Dim m As Match = Regex.Match(sql.Trim(), "^alter\s+table\s+(\S+)\s+alter\s+column\s+(\S+)\s+(.+)$", IC)
            If m.Success Then
                AlterColumn(cn, m.Groups(1).Value, m.Groups(2).Value, m.Groups(3).Value)
                Return 0
            End If
            Dim s As String = Translate(sql)
            If skipRowErrors Then s = Regex.Replace(s, "^(insert|update)\b", "$1 or ignore", IC)
            Using cmd As SqliteCommand = Command(cn, s, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Friend Shared Function Query(ByVal cn As SqliteConnection, ByVal sql As String, ByVal ParamArray args() As Object) As JetResult
            Dim res As New JetResult
            Using cmd As SqliteCommand = Command(cn, Translate(sql), args), r As SqliteDataReader = cmd.ExecuteReader()
                Dim types As New List(Of String)
                For i As Integer = 0 To r.FieldCount - 1
                    res.Names.Add(r.GetName(i))
                    types.Add(r.GetDataTypeName(i))
                Next
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    For i As Integer = 0 To r.FieldCount - 1
                        row(i) = ToJet(r.GetValue(i), types(i))
                    Next
                    res.Rows.Add(row)
                End While
            End Using
            Return res
        End Function

        Private Shared Function Command(ByVal cn As SqliteConnection, ByVal sql As String, ByVal args() As Object) As SqliteCommand
            Dim cmd As SqliteCommand = cn.CreateCommand()
            cmd.CommandText = sql
            For Each a As Object In args
                Dim p As New SqliteParameter
                p.Value = a
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        ' A value in the Jet type of its declared column: text -> String; long, int, integer -> Integer
        ' (Jet's INTEGER is the 32-bit Long); single -> Single; double -> Double; NULL -> DBNull.
        ' Computed columns (count(*) ...) keep SQLite's value, whole numbers as Integer.
        Private Shared Function ToJet(ByVal v As Object, ByVal declType As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Select Case Regex.Match(If(declType, ""), "^[a-z]*", RegexOptions.IgnoreCase).Value.ToLowerInvariant()
                Case "text", "char", "varchar", "memo"
                    Return Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture)
                Case "long", "int", "integer"
                    Return CInt(v)
                Case "single"
                    Return CSng(v)
                Case "double"
                    Return CDbl(v)
            End Select
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            Return v
        End Function

        ' Jet SQL to SQLite:
        ' - text columns in create/alter table get the JET collation;
        ' - alter table ... add ... not null gets a default (' ' for text, 0 otherwise);
        ' - create index ... with primary / disallow null / ignore null: the Jet option is dropped
        '   (the unique index does the work);
        ' - select distinct / group by without order by get one: Jet returns these rows sorted.
        Friend Shared Function Translate(ByVal sql As String) As String
            Dim s As String = sql.Trim()
            If Regex.IsMatch(s, "^(create|alter)\s+table\s", IC) Then
                s = JetColumns(s)
                If Regex.IsMatch(s, "^alter\s+table\s+\S+\s+add\s.*\bnot\s+null$", IC) Then
                    s &= If(s.Contains("COLLATE JET"), " default ' '", " default 0")
                End If
            ElseIf Regex.IsMatch(s, "^create\s+(unique\s+)?index\s", IC) Then
                s = Regex.Replace(s, "\s+with\s+(primary|disallow\s+null|ignore\s+null)$", "", IC)
            ElseIf Regex.IsMatch(s, "^select\s", IC) AndAlso Not Regex.IsMatch(s, "\border\s+by\s", IC) Then
                Dim g As Match = Regex.Match(s, "\bgroup\s+by\s+(.+?)(\s+having\s.*)?$", IC)
                Dim d As Match = Regex.Match(s, "^select\s+distinct\s+(.+?)\s+from\s", IC)
                If g.Success Then
                    s &= " order by " & g.Groups(1).Value
                ElseIf d.Success Then
                    s &= " order by 1"
                    For i As Integer = 2 To d.Groups(1).Value.Split(","c).Length
                        s &= "," & i
                    Next
                End If
            End If
            Return s
        End Function

        ' Text columns take the JET collation.
        Private Shared Function JetColumns(ByVal s As String) As String
            Return Regex.Replace(s, "\b(text|char|varchar|memo)\b(\s*\(\s*\d+\s*\))?", "$0 COLLATE JET", IC)
        End Function

        ' alter table T alter column C type: SQLite cannot change a column's type, so T is rebuilt
        ' with the new declared type, its rows copied and its indexes made again.
        Private Shared Sub AlterColumn(ByVal cn As SqliteConnection, ByVal table As String, ByVal column As String, ByVal newType As String)
            Dim defs As JetResult = Query(cn, "select type, sql from sqlite_master where tbl_name = ? collate nocase and sql is not null", table)
            Dim create As String = Nothing
            Dim indexes As New List(Of String)
            For Each row As Object() In defs.Rows
                If CStr(row(0)) = "table" Then create = CStr(row(1)) Else indexes.Add(CStr(row(1)))
            Next
            If create Is Nothing Then Throw New Exception("Could not find table '" & table & "'.")
            Dim colType As String = JetColumns(newType.Trim())
            Dim colDef As New Regex("([(,]\s*""?" & Regex.Escape(column) & """?\s+)[a-z]+(\s*\(\s*\d+\s*\))?(\s+COLLATE\s+JET)?", RegexOptions.IgnoreCase)
            If Not colDef.IsMatch(create) Then Throw New Exception("Could not find field '" & column & "'.")
            create = colDef.Replace(create, "${1}" & colType, 1)
            create = Regex.Replace(create, "^create\s+table\s+(""[^""]+""|\S+?)\s*\(", "create table ""jet_rebuild""(", IC)
            Exec(cn, create)
            Exec(cn, "insert into jet_rebuild select * from """ & table & """")
            Exec(cn, "drop table """ & table & """")
            Exec(cn, "alter table jet_rebuild rename to """ & table & """")
            For Each ix As String In indexes
                Exec(cn, ix)
            Next
        End Sub
    End Class

End Namespace
