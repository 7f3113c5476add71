' Stand-in for SQL Server for this project: runs the statements on SQLite (Mono.Data.Sqlite).
'
' One SQLite connection serves every client session; requests run one at a time under one lock,
' each statement in SQLite's autocommit. Transactions: while a session has a transaction open,
' temporary triggers on every table write the inverse of each inserted, updated or deleted row
' (and DROP TABLE for a CREATE TABLE) into the table __undo, tagged with the transaction. Commit
' deletes the session's entries; rollback (also on disconnect, on a pooled connection's reset, and
' at start-up for entries left by a crash) runs them newest first. So other sessions' writes
' (IDSYS and GLSYS from their own connections during the sync's transaction) never
' wait and never get rolled back with someone else's transaction, and a rolled-back transaction
' leaves nothing but consumed identity values, as in SQL Server. Other sessions see uncommitted
' rows (no isolation); an identity value is not handed out again after a rollback.
'
' Storage: GUIDs as lower-case text, bits as 0/1, datetimes as text 'yyyy-MM-dd HH:mm:ss.fff',
' decimals as exact text (returned with the column's declared scale). Each column's SQL Server
' type is kept in its SQLite declaration (see SqlText.vb) and used for the result's metadata.
'
' dbo.fn_ProductPriceForCust(product, account, branch): belongs to the accounting database; the
' stand-in's plain version returns PRODDTL.RETAIL_PRICE of the product for the branch (NULL if
' there is no such row) and does not use the account.
Imports System.Globalization
Imports System.IO
Imports Mono.Data.Sqlite

Friend Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer
    Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Friend Class SessionState
    Public Tx As Long
    Public Spid As Integer
End Class

' SQL Server's comparison of strings: case-insensitive, trailing blanks ignored.
<SqliteFunction(Name:="SSCI", FuncType:=FunctionType.Collation)>
Friend Class SsciCollation
    Inherits SqliteFunction
    Public Overrides Function Compare(a As String, b As String) As Integer
        Return String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase)
    End Function
End Class

<SqliteFunction(Name:="NEWID", Arguments:=0, FuncType:=FunctionType.Scalar)>
Friend Class NewIdFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Return Guid.NewGuid().ToString()
    End Function
End Class

<SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
Friend Class GetDateFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Return Engine.DateText(DateTime.Now)
    End Function
End Class

Friend Module Engine
    Friend ReadOnly Gate As New Object
    Private Db As SqliteConnection
    Private NextTx As Long
    Private CurrentTx As Long = -1
    Friend Trace As Boolean = Environment.GetEnvironmentVariable("SQLSERVER_STUB_TRACE") <> ""

    Friend Function DateText(d As DateTime) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
    End Function

    Friend Sub Open(file As String, seedDir As String)
        SqliteFunction.RegisterFunction(GetType(SsciCollation))
        SqliteFunction.RegisterFunction(GetType(NewIdFunction))
        SqliteFunction.RegisterFunction(GetType(GetDateFunction))
        Dim isNew = Not IO.File.Exists(file)
        Db = New SqliteConnection("Data Source=" & file)
        Db.Open()
        Exec("PRAGMA journal_mode=WAL; PRAGMA synchronous=NORMAL")
        Exec("CREATE TABLE IF NOT EXISTS __undo (seq INTEGER PRIMARY KEY AUTOINCREMENT, tx INTEGER, stmt TEXT)")
        Exec("CREATE TEMP TABLE __cur (tx INTEGER); INSERT INTO __cur VALUES (NULL)")
        If isNew Then
            Try
                Dim loader As New SessionState
                For Each name In {"schema.sql", "sample.sql"}
                    Dim w As New TdsWriter
                    If Not RunBatch(loader, IO.File.ReadAllText(Path.Combine(seedDir, name)), Nothing, w, False) Then
                        Throw New Exception(name & ": " & w.LastError)
                    End If
                Next
            Catch
                Db.Close()
                SqliteConnection.ClearAllPools()
                For Each f In {file, file & "-wal", file & "-shm"}
                    IO.File.Delete(f)
                Next
                Throw
            End Try
        End If
        ' Entries left by a crash are transactions that never committed.
        For Each tx In Query("SELECT DISTINCT tx FROM __undo").Select(Function(r) CLng(r(0))).ToList()
            Undo(tx)
        Next
        MakeTriggers()
    End Sub

    Private Sub Exec(sql As String)
        Using cmd As New SqliteCommand(sql, Db)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Query(sql As String) As List(Of Object())
        Dim rows As New List(Of Object())
        Using cmd As New SqliteCommand(sql, Db), r = cmd.ExecuteReader()
            While r.Read()
                Dim v(r.FieldCount - 1) As Object
                r.GetValues(v)
                rows.Add(v)
            End While
        End Using
        Return rows
    End Function

    ' (Re)creates the undo triggers of every table (after start-up and after CREATE/ALTER TABLE).
    Private Sub MakeTriggers()
        For Each r In Query("SELECT name FROM sqlite_temp_master WHERE type = 'trigger' AND name LIKE '\_\_undo\_%' ESCAPE '\'")
            Exec("DROP TRIGGER temp.[" & CStr(r(0)) & "]")
        Next
        For Each r In Query("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' AND name <> '__undo'")
            Dim t = CStr(r(0))
            Dim cols = Query("PRAGMA table_info([" & t & "])")
            Dim names = cols.Select(Function(c) "[" & CStr(c(1)) & "]").ToList()
            Dim pks = cols.Where(Function(c) CLng(c(5)) > 0).ToList()
            Dim ipk = pks.Count = 1 AndAlso CStr(pks(0)(2)).Equals("INTEGER", StringComparison.OrdinalIgnoreCase)
            Dim q = "[" & t & "]"
            Dim head = " ON main." & q & " WHEN (SELECT tx FROM __cur) IS NOT NULL BEGIN INSERT INTO __undo (tx, stmt) SELECT tx, "
            Dim sets = String.Join(" || ', ' || ", names.Select(Function(n) "'" & n & " = ' || quote(OLD." & n & ")"))
            Dim vals = String.Join(" || ', ' || ", names.Select(Function(n) "quote(OLD." & n & ")"))
            Exec("CREATE TEMP TRIGGER [__undo_i_" & t & "] AFTER INSERT" & head &
                 "'DELETE FROM " & q & " WHERE rowid = ' || NEW.rowid FROM __cur; END")
            Exec("CREATE TEMP TRIGGER [__undo_u_" & t & "] AFTER UPDATE" & head &
                 "'UPDATE " & q & " SET ' || " & sets & " || ' WHERE rowid = ' || NEW.rowid FROM __cur; END")
            Exec("CREATE TEMP TRIGGER [__undo_d_" & t & "] AFTER DELETE" & head &
                 "'INSERT INTO " & q & " (" & String.Join(", ", names) & If(ipk, "", ", rowid") & ") VALUES (' || " & vals &
                 If(ipk, "", " || ', ' || OLD.rowid") & " || ')' FROM __cur; END")
        Next
    End Sub

    Private Sub SetCurrentTx(tx As Long)
        If tx = CurrentTx Then Return
        Exec("UPDATE __cur SET tx = " & If(tx = 0, "NULL", tx.ToString()))
        CurrentTx = tx
    End Sub

    Private Sub Undo(tx As Long)
        SetCurrentTx(0)
        Exec("BEGIN")
        Try
            For Each r In Query("SELECT stmt FROM __undo WHERE tx = " & tx & " ORDER BY seq DESC")
                Exec(CStr(r(0)))
            Next
            Exec("DELETE FROM __undo WHERE tx = " & tx)
            Exec("COMMIT")
        Catch
            Exec("ROLLBACK")
            Throw
        End Try
    End Sub

    Private Function Descriptor(tx As Long) As Byte()
        Return BitConverter.GetBytes(tx)
    End Function

    ' Transactions; w (may be Nothing) gets the ENVCHANGE token.
    Friend Sub BeginTx(s As SessionState, w As TdsWriter)
        SyncLock Gate
            If s.Tx <> 0 Then Throw New SqlError(8525, "The stand-in does not nest transactions.")
            NextTx += 1
            s.Tx = NextTx
            If Trace Then Console.Error.WriteLine("[" & s.Spid & "] begin tx" & s.Tx)
            If w IsNot Nothing Then w.EnvChange(8, Descriptor(s.Tx), New Byte() {})
        End SyncLock
    End Sub

    Friend Sub EndTx(s As SessionState, commit As Boolean, w As TdsWriter)
        SyncLock Gate
            If s.Tx = 0 Then
                Throw New SqlError(If(commit, 3902, 3903), "The " & If(commit, "COMMIT", "ROLLBACK") & " TRANSACTION request has no corresponding BEGIN TRANSACTION.")
            End If
            Dim tx = s.Tx
            s.Tx = 0
            If Trace Then Console.Error.WriteLine("[" & s.Spid & "] " & If(commit, "commit", "rollback") & " tx" & tx)
            If commit Then Exec("DELETE FROM __undo WHERE tx = " & tx) Else Undo(tx)
            If w IsNot Nothing Then w.EnvChange(If(commit, 9, 10), New Byte() {}, Descriptor(tx))
        End SyncLock
    End Sub

    ' Runs a batch (or the statement of sp_executesql); writes results, DONE tokens and errors.
    ' Returns False after an error (the rest of the batch is not run).
    Friend Function RunBatch(s As SessionState, sql As String, params As Dictionary(Of String, Object), w As TdsWriter, inProc As Boolean) As Boolean
        Dim doneToken = If(inProc, TdsWriter.DoneInProc, TdsWriter.Done)
        SyncLock Gate
            Dim statements = SplitStatements(sql)
            For i = 0 To statements.Count - 1
                Dim more = If(i < statements.Count - 1 OrElse inProc, 1, 0)
                Dim part As New TdsWriter
                Try
                    RunStatement(s, statements(i), params, part, doneToken, more)
                    w.Append(part)
                Catch ex As Exception
                    Dim number = 50000
                    Dim msg = ex.Message
                    If TypeOf ex Is SqlError Then number = DirectCast(ex, SqlError).Number
                    If TypeOf ex Is SqliteException Then
                        msg = msg.Replace("SQLite error" & vbLf, "").Replace("SQLite error" & vbCrLf, "").Trim()
                        If msg.StartsWith("no such table") Then number = 208
                        If msg.StartsWith("no such column") Then number = 207
                        If msg.Contains("syntax error") Then number = 102
                        If msg.StartsWith("UNIQUE constraint") Then number = 2627
                        If msg.StartsWith("NOT NULL constraint") Then number = 515
                    End If
                    If Trace Then Console.Error.WriteLine("  error " & number & ": " & msg)
                    w.ErrorToken(number, msg, s.Spid)
                    If Not inProc Then w.DoneToken(TdsWriter.Done, 2, 0, 0)
                    Return False
                End Try
            Next
            If statements.Count = 0 AndAlso Not inProc Then w.DoneToken(TdsWriter.Done, 0, 0, 0)
        End SyncLock
        Return True
    End Function

    Private Sub RunStatement(s As SessionState, tokens As List(Of String), params As Dictionary(Of String, Object), w As TdsWriter, doneToken As Byte, more As Integer)
        Dim sg = Sig(tokens)
        Dim kw = sg(0).ToUpperInvariant()
        Dim kw2 = If(sg.Count > 1, sg(1).ToUpperInvariant(), "")
        If Trace Then
            Dim shown = String.Join(" ", sg)
            Console.Error.WriteLine("[" & s.Spid & If(s.Tx <> 0, " tx" & s.Tx, "") & "] " & If(shown.Length > 300, shown.Substring(0, 300) & " ...", shown))
        End If
        ' transaction statements, SET and USE
        Dim isTran = kw2 = "" OrElse kw2 = "TRAN" OrElse kw2 = "TRANSACTION" OrElse kw2 = "WORK"
        If kw = "BEGIN" AndAlso (kw2 = "TRAN" OrElse kw2 = "TRANSACTION") Then
            BeginTx(s, w) : w.DoneToken(doneToken, more, 0, 0) : Return
        ElseIf (kw = "COMMIT" OrElse kw = "ROLLBACK") AndAlso (isTran OrElse sg.Count = 2) Then
            EndTx(s, kw = "COMMIT", w) : w.DoneToken(doneToken, more, 0, 0) : Return
        ElseIf kw = "SET" OrElse kw = "USE" Then
            w.DoneToken(doneToken, more, 0, 0) : Return
        End If
        SetCurrentTx(s.Tx)
        Dim names = SelectNames(tokens)
        Dim text = Translate(tokens)
        Using cmd As New SqliteCommand(text, Db)
            For Each p In Sig(Tokenize(text)).Where(Function(x) x.StartsWith("@") AndAlso Not x.StartsWith("@@")).Distinct(StringComparer.OrdinalIgnoreCase)
                Dim key = If(params Is Nothing, Nothing, params.Keys.FirstOrDefault(Function(k) k.Equals(p, StringComparison.OrdinalIgnoreCase)))
                If key Is Nothing Then Throw New SqlError(137, "Must declare the scalar variable """ & p & """.")
                cmd.Parameters.Add(New SqliteParameter(p, params(key)))
            Next
            If {"SELECT", "WITH", "VALUES", "PRAGMA"}.Contains(kw) Then
                Dim rows As New List(Of Object())
                Dim cols As New List(Of ResultColumn)
                Using r = cmd.ExecuteReader()
                    For i = 0 To r.FieldCount - 1
                        Dim name = If(names IsNot Nothing AndAlso names.Count = r.FieldCount, names(i), r.GetName(i))
                        cols.Add(New ResultColumn With {.Name = name, .Type = SqlType.FromDecl(r.GetDataTypeName(i))})
                    Next
                    While r.Read()
                        Dim v(r.FieldCount - 1) As Object
                        For i = 0 To r.FieldCount - 1
                            v(i) = r.GetValue(i)
                        Next
                        rows.Add(v)
                    End While
                End Using
                w.Result(cols, rows)
                w.DoneToken(doneToken, more Or &H10, &HC1, rows.Count)
            Else
                Dim n = cmd.ExecuteNonQuery()
                Dim curCmd = Array.IndexOf({"INSERT", "DELETE", "UPDATE"}, kw)
                If curCmd >= 0 Then
                    w.DoneToken(doneToken, more Or &H10, &HC3 + curCmd, n)
                Else
                    w.DoneToken(doneToken, more, 0, 0)
                End If
                If (kw = "CREATE" OrElse kw = "ALTER" OrElse kw = "DROP") AndAlso kw2 = "TABLE" Then
                    If kw = "CREATE" AndAlso s.Tx <> 0 Then
                        Using u As New SqliteCommand("INSERT INTO __undo (tx, stmt) VALUES (@tx, @stmt)", Db)
                            u.Parameters.Add(New SqliteParameter("@tx", s.Tx))
                            u.Parameters.Add(New SqliteParameter("@stmt", "DROP TABLE [" & Unquote(Sig(Tokenize(text))(2)) & "]"))
                            u.ExecuteNonQuery()
                        End Using
                    End If
                    MakeTriggers()
                End If
            End If
        End Using
    End Sub

End Module
