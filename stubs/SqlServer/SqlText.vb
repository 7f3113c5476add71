' Stand-in for SQL Server for this project: the T-SQL text handling of the stand-in. It splits a
' batch into statements and changes only what SQLite would read differently from SQL Server:
' - "dbo." prefixes are dropped, N'..' strings lose the N, table hints such as WITH (UPDLOCK) are
'   dropped (the stand-in runs one request at a time);
' - CREATE TABLE / ALTER TABLE ... ADD: each SQL Server column type T is declared to SQLite as
'   "SS_T(args)" (decimal and money as "SS_DECIMAL_TEXT(p,s)", so SQLite stores them as exact text;
'   "max" as -1), string and uniqueidentifier columns get the collation SSCI (case-insensitive,
'   trailing blanks ignored, as SQL Server compares), an int IDENTITY column becomes
'   "INTEGER PRIMARY KEY AUTOINCREMENT", and CLUSTERED, ON [PRIMARY], WITH (...) are dropped;
' - "SELECT dbo.fn_ProductPriceForCust(@p, @a, @b)" reads PRODDTL.RETAIL_PRICE (see Engine.vb);
' - sys.tables, INFORMATION_SCHEMA.TABLES and INFORMATION_SCHEMA.COLUMNS read SQLite's catalog.
' It also works out result column names as SQL Server gives them: as written in the SELECT list,
' the alias if there is one, and no name for an expression without alias.
Imports System.Text

Friend Module SqlText

    Private Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
    End Function

    ' Tokens of the text; whitespace and comments are tokens too, so joining gives the text back.
    Friend Function Tokenize(s As String) As List(Of String)
        Dim t As New List(Of String)
        Dim i = 0
        While i < s.Length
            Dim c = s(i)
            Dim j = i + 1
            If Char.IsWhiteSpace(c) Then
                While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
            ElseIf c = "-"c AndAlso j < s.Length AndAlso s(j) = "-"c Then
                While j < s.Length AndAlso s(j) <> vbLf : j += 1 : End While
            ElseIf c = "/"c AndAlso j < s.Length AndAlso s(j) = "*"c Then
                Dim k = s.IndexOf("*/", j + 1, StringComparison.Ordinal)
                j = If(k < 0, s.Length, k + 2)
            ElseIf c = "'"c OrElse c = """"c OrElse c = "["c Then
                Dim q = If(c = "["c, "]"c, c)
                Do ' a doubled closing character stands for itself
                    Dim k = s.IndexOf(q, j)
                    If k < 0 Then j = s.Length : Exit Do
                    j = k + 1
                    If j < s.Length AndAlso s(j) = q Then j += 1 Else Exit Do
                Loop
            ElseIf IsWordChar(c) Then
                While j < s.Length AndAlso (IsWordChar(s(j)) OrElse (Char.IsDigit(c) AndAlso s(j) = "."c))
                    j += 1
                End While
            ElseIf j < s.Length AndAlso "<>!=|".IndexOf(c) >= 0 AndAlso "=<>|".IndexOf(s(j)) >= 0 Then
                j += 1
            End If
            t.Add(s.Substring(i, j - i))
            i = j
        End While
        Return t
    End Function

    Friend Function IsSpace(tok As String) As Boolean
        Return Char.IsWhiteSpace(tok(0)) OrElse tok.StartsWith("--") OrElse tok.StartsWith("/*")
    End Function

    ' The significant tokens (no whitespace, no comments).
    Friend Function Sig(tokens As List(Of String)) As List(Of String)
        Return tokens.Where(Function(x) Not IsSpace(x)).ToList()
    End Function

    ' Statements of a batch, split at top-level semicolons; empty ones are left out.
    Friend Function SplitStatements(sql As String) As List(Of List(Of String))
        Dim result As New List(Of List(Of String))
        Dim cur As New List(Of String)
        Dim depth = 0
        For Each tok In Tokenize(sql)
            If tok = "(" Then depth += 1
            If tok = ")" Then depth -= 1
            If tok = ";" AndAlso depth <= 0 Then
                If Sig(cur).Count > 0 Then result.Add(cur)
                cur = New List(Of String) : depth = 0
            Else
                cur.Add(tok)
            End If
        Next
        If Sig(cur).Count > 0 Then result.Add(cur)
        Return result
    End Function

    Friend Function Unquote(tok As String) As String
        If tok.Length >= 2 AndAlso ((tok(0) = "["c AndAlso tok.EndsWith("]")) OrElse (tok(0) = """"c AndAlso tok.EndsWith(""""))) Then
            Return tok.Substring(1, tok.Length - 2)
        End If
        Return tok
    End Function

    Private ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "NULL", "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "AS", "CASE", "WHEN", "THEN", "ELSE", "END",
        "DISTINCT", "TOP", "ALL", "IS", "IN", "LIKE", "BETWEEN", "EXISTS"}

    Friend Function IsIdent(tok As String) As Boolean
        If tok.StartsWith("[") OrElse tok.StartsWith("""") Then Return True
        Return (Char.IsLetter(tok(0)) OrElse tok(0) = "_"c) AndAlso Not Keywords.Contains(tok)
    End Function

    ' Splits significant tokens at top-level commas.
    Private Function SplitCommas(s As List(Of String)) As List(Of List(Of String))
        Dim parts As New List(Of List(Of String)) From {New List(Of String)}
        Dim depth = 0
        For Each tok In s
            If tok = "(" Then depth += 1
            If tok = ")" Then depth -= 1
            If tok = "," AndAlso depth = 0 Then parts.Add(New List(Of String)) Else parts(parts.Count - 1).Add(tok)
        Next
        Return parts
    End Function

    ' The result column names SQL Server would give a SELECT, or Nothing when they can't be told
    ' from the text (SELECT *): then SQLite's names are used.
    Friend Function SelectNames(tokens As List(Of String)) As List(Of String)
        Dim s = Sig(tokens)
        If s.Count < 2 OrElse Not s(0).Equals("SELECT", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim i = 1
        If s(i).Equals("DISTINCT", StringComparison.OrdinalIgnoreCase) OrElse s(i).Equals("ALL", StringComparison.OrdinalIgnoreCase) Then i += 1
        Dim list As New List(Of String)
        Dim depth = 0
        Dim stops = {"FROM", "WHERE", "ORDER", "GROUP", "UNION", "INTO", "HAVING"}
        While i < s.Count
            If s(i) = "(" Then depth += 1
            If s(i) = ")" Then depth -= 1
            If depth = 0 AndAlso stops.Contains(s(i).ToUpperInvariant()) Then Exit While
            list.Add(s(i)) : i += 1
        End While
        Dim names As New List(Of String)
        For Each item In SplitCommas(list)
            Dim n = item.Count
            If n = 0 OrElse item(n - 1) = "*" Then Return Nothing ' * or t.*
            If n >= 2 AndAlso item(n - 2).Equals("AS", StringComparison.OrdinalIgnoreCase) Then
                names.Add(Unquote(item(n - 1)))
            ElseIf item.All(Function(x) x = "." OrElse IsIdent(x)) AndAlso (n = 1 OrElse item(n - 2) = ".") Then
                names.Add(Unquote(item(n - 1)))
            ElseIf n >= 2 AndAlso IsIdent(item(n - 1)) AndAlso item(n - 2) <> "." AndAlso
                   (IsIdent(item(n - 2)) OrElse item(n - 2) = ")" OrElse item(n - 2).StartsWith("'") OrElse Char.IsDigit(item(n - 2)(0))) Then
                names.Add(Unquote(item(n - 1)))
            Else
                names.Add("")
            End If
        Next
        Return names
    End Function

    Private ReadOnly TableHints As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"UPDLOCK", "HOLDLOCK"}

    ' The index of the first significant token after index i (t.Count when there is none).
    Private Function NextSig(t As List(Of String), i As Integer) As Integer
        Do
            i += 1
        Loop While i < t.Count AndAlso IsSpace(t(i))
        Return i
    End Function

    ' The SQLite text of one statement.
    Friend Function Translate(tokens As List(Of String)) As String
        Dim t As New List(Of String)(tokens)
        ' dbo. prefixes and N'' strings
        For i = t.Count - 1 To 0 Step -1
            Dim u = Unquote(t(i))
            If u.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < t.Count AndAlso t(i + 1) = "." Then
                t.RemoveRange(i, 2)
            ElseIf (t(i) = "N" OrElse t(i) = "n") AndAlso i + 1 < t.Count AndAlso t(i + 1).StartsWith("'") Then
                t.RemoveAt(i)
            End If
        Next
        ' table hints
        For i = t.Count - 1 To 0 Step -1
            If Not t(i).Equals("WITH", StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim open = NextSig(t, i)
            If open >= t.Count OrElse t(open) <> "(" Then Continue For
            Dim hint = NextSig(t, open)
            If hint < t.Count AndAlso TableHints.Contains(t(hint)) Then
                t.RemoveRange(i, t.IndexOf(")", open) - i + 1)
            End If
        Next
        ' catalog views
        For i = t.Count - 3 To 0 Step -1
            If t(i + 1) <> "." Then Continue For
            Dim view = (Unquote(t(i)) & "." & Unquote(t(i + 2))).ToUpperInvariant()
            Dim repl As String = Nothing
            Const Tables As String = "(SELECT name COLLATE SSCI AS name, rowid AS object_id FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' AND substr(name, 1, 2) <> '__')"
            Select Case view
                Case "SYS.TABLES" : repl = Tables
                Case "INFORMATION_SCHEMA.TABLES"
                    repl = "(SELECT 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, 'BASE TABLE' AS TABLE_TYPE FROM " & Tables & ")"
                Case "INFORMATION_SCHEMA.COLUMNS"
                    repl = "(SELECT 'dbo' AS TABLE_SCHEMA, m.name AS TABLE_NAME, p.name COLLATE SSCI AS COLUMN_NAME, CASE WHEN p.type = 'INTEGER' THEN 'int' ELSE lower(replace(substr(p.type, 4, instr(p.type || '(', '(') - 4), '_TEXT', '')) END AS DATA_TYPE, p.cid + 1 AS ORDINAL_POSITION FROM " & Tables & " AS m JOIN pragma_table_info(m.name) AS p)"
            End Select
            If repl IsNot Nothing Then t.RemoveRange(i, 3) : t.Insert(i, repl)
        Next
        Dim s = Sig(t)
        If s.Count = 0 Then Return ""
        Dim first = s(0).ToUpperInvariant()
        Dim second = If(s.Count > 1, s(1).ToUpperInvariant(), "")
        If first = "SELECT" AndAlso s.Count >= 9 AndAlso Unquote(s(1)).Equals("fn_ProductPriceForCust", StringComparison.OrdinalIgnoreCase) AndAlso s(2) = "(" Then
            Return PriceQuery(s)
        End If
        If first = "CREATE" AndAlso second = "TABLE" Then Return CreateTable(s)
        If first = "ALTER" AndAlso second = "TABLE" AndAlso s.Count > 4 AndAlso s(3).Equals("ADD", StringComparison.OrdinalIgnoreCase) Then
            Dim colDef = s.Skip(If(s(4).Equals("COLUMN", StringComparison.OrdinalIgnoreCase), 5, 4)).ToList()
            Dim dummy = False
            Return "ALTER TABLE " & s(2) & " ADD COLUMN " & ColumnDef(colDef, dummy, False)
        End If
        If first = "CREATE" Then Return String.Join(" ", CleanOptions(s)) ' CREATE INDEX ...
        Return String.Join("", t)
    End Function

    ' SELECT fn_ProductPriceForCust(a, b, c) [AS x]: the stand-in's price is the RETAIL_PRICE of the
    ' product's PRODDTL row for the branch (NULL without one); the account is not used.
    Private Function PriceQuery(s As List(Of String)) As String
        Dim close = s.IndexOf(")", 3)
        Dim args = SplitCommas(s.GetRange(3, close - 3))
        If args.Count <> 3 Then Throw New SqlError(174, "The function fn_ProductPriceForCust takes 3 arguments.")
        Return "SELECT p.[RETAIL_PRICE] FROM (SELECT 1) LEFT JOIN [PRODDTL] AS p ON p.[PRODUCT_ID] = (" &
            String.Join(" ", args(0)) & ") AND p.[BRANCH_ID] = (" & String.Join(" ", args(2)) & ") LIMIT 1"
    End Function

    ' Drops SQL Server's storage options: CLUSTERED, NONCLUSTERED, ROWGUIDCOL, ON [PRIMARY],
    ' TEXTIMAGE_ON [PRIMARY], WITH (...), COLLATE x.
    Private Function CleanOptions(s As List(Of String)) As List(Of String)
        Dim o As New List(Of String)
        Dim i = 0
        While i < s.Count
            Dim u = s(i).ToUpperInvariant()
            If u = "CLUSTERED" OrElse u = "NONCLUSTERED" OrElse u = "ROWGUIDCOL" Then
                i += 1
            ElseIf (u = "ON" OrElse u = "TEXTIMAGE_ON" OrElse u = "COLLATE") AndAlso i + 1 < s.Count AndAlso
                   Not {"DELETE", "UPDATE", "CONFLICT"}.Contains(s(i + 1).ToUpperInvariant()) AndAlso
                   Not (u = "ON" AndAlso o.Count > 0 AndAlso o(0).Equals("CREATE", StringComparison.OrdinalIgnoreCase) AndAlso Not o.Contains(")")) Then
                i += 2 ' (ON of CREATE INDEX ... ON table is kept)
            ElseIf u = "WITH" AndAlso i + 1 < s.Count AndAlso s(i + 1) = "(" Then
                Dim depth = 0
                Do
                    i += 1
                    If s(i) = "(" Then depth += 1
                    If s(i) = ")" Then depth -= 1
                Loop Until depth = 0 OrElse i >= s.Count - 1
                i += 1
            Else
                o.Add(s(i)) : i += 1
            End If
        End While
        Return o
    End Function

    Private Function CreateTable(s As List(Of String)) As String
        Dim open = s.IndexOf("(")
        If open < 0 Then Return String.Join(" ", s)
        Dim depth = 0, close = open
        For close = open To s.Count - 1
            If s(close) = "(" Then depth += 1
            If s(close) = ")" Then depth -= 1
            If depth = 0 Then Exit For
        Next
        Dim elements = SplitCommas(s.GetRange(open + 1, close - open - 1))
        Dim hasIdentity = elements.Any(Function(e) e.Any(Function(x) x.Equals("IDENTITY", StringComparison.OrdinalIgnoreCase)))
        Dim outs As New List(Of String)
        For Each el In elements
            If el.Count = 0 Then Continue For
            Dim u = el(0).ToUpperInvariant()
            If {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK"}.Contains(u) Then
                Dim c = CleanOptions(el)
                If hasIdentity Then c = PrimaryToUnique(c)
                outs.Add(String.Join(" ", c))
            Else
                outs.Add(ColumnDef(el, hasIdentity, True))
            End If
        Next
        Return String.Join(" ", s.GetRange(0, open)) & " (" & vbLf & "  " & String.Join("," & vbLf & "  ", outs) & vbLf & ")"
    End Function

    Private Function PrimaryToUnique(c As List(Of String)) As List(Of String)
        Dim o As New List(Of String)
        For i = 0 To c.Count - 1
            If c(i).Equals("PRIMARY", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < c.Count AndAlso c(i + 1).Equals("KEY", StringComparison.OrdinalIgnoreCase) Then
                o.Add("UNIQUE")
            ElseIf Not (c(i).Equals("KEY", StringComparison.OrdinalIgnoreCase) AndAlso i > 0 AndAlso c(i - 1).Equals("PRIMARY", StringComparison.OrdinalIgnoreCase)) Then
                o.Add(c(i))
            End If
        Next
        Return o
    End Function

    ' One column definition: name, SQL Server type, constraints.
    Private Function ColumnDef(el As List(Of String), tableHasIdentity As Boolean, inCreate As Boolean) As String
        If el.Count < 2 Then Throw New SqlError(102, "Incorrect syntax near '" & String.Join(" ", el) & "'.")
        Dim typeName = Unquote(el(1)).ToLowerInvariant()
        Dim args As New List(Of String)
        Dim i = 2
        If i < el.Count AndAlso el(i) = "(" Then
            i += 1
            While i < el.Count AndAlso el(i) <> ")"
                If el(i) <> "," Then args.Add(If(el(i).Equals("max", StringComparison.OrdinalIgnoreCase), "-1", el(i)))
                i += 1
            End While
            i += 1
        End If
        Dim rest = CleanOptions(el.Skip(i).ToList())
        Dim identityAt = rest.FindIndex(Function(x) x.Equals("IDENTITY", StringComparison.OrdinalIgnoreCase))
        If identityAt >= 0 Then
            Dim n = 1
            If identityAt + 1 < rest.Count AndAlso rest(identityAt + 1) = "(" Then n = rest.IndexOf(")", identityAt) - identityAt + 1
            rest.RemoveRange(identityAt, n)
            rest = PrimaryToUnique(rest).Where(Function(x) Not x.Equals("UNIQUE", StringComparison.OrdinalIgnoreCase)).ToList()
            Return el(0) & " INTEGER PRIMARY KEY AUTOINCREMENT " & String.Join(" ", rest)
        End If
        If tableHasIdentity Then rest = PrimaryToUnique(rest)
        ' DEFAULT newid() without parentheses: SQLite wants (newid())
        Dim d = rest.FindIndex(Function(x) x.Equals("DEFAULT", StringComparison.OrdinalIgnoreCase))
        If d >= 0 AndAlso d + 2 < rest.Count AndAlso rest(d + 1) <> "(" AndAlso rest(d + 2) = "(" Then
            Dim c = rest.IndexOf(")", d + 2)
            rest.Insert(c + 1, ")") : rest.Insert(d + 1, "(")
        End If
        Dim decl = SsDecl(typeName, args)
        Dim collate = If(decl.Contains("CHAR") OrElse decl.StartsWith("SS_UNIQUE"), " COLLATE SSCI", "")
        Return el(0) & " " & decl & collate & " " & String.Join(" ", rest)
    End Function

    ' The SQLite declaration that keeps a SQL Server type (read back by SqlType.FromDecl).
    Private Function SsDecl(name As String, args As List(Of String)) As String
        Dim a = If(args.Count > 0, args(0), "1")
        Select Case name
            Case "int", "integer" : Return "SS_INT"
            Case "smallint", "tinyint", "bigint", "bit", "float", "real", "datetime", "smalldatetime", "date", "uniqueidentifier"
                Return "SS_" & name.ToUpperInvariant()
            Case "datetime2", "datetimeoffset" : Return "SS_DATETIME"
            Case "decimal", "numeric"
                Return "SS_DECIMAL_TEXT(" & If(args.Count > 0, args(0), "18") & "," & If(args.Count > 1, args(1), "0") & ")"
            Case "money" : Return "SS_DECIMAL_TEXT(19,4)"
            Case "smallmoney" : Return "SS_DECIMAL_TEXT(10,4)"
            Case "char", "varchar", "nchar", "nvarchar" : Return "SS_" & name.ToUpperInvariant() & "(" & a & ")"
            Case "text" : Return "SS_VARCHAR(-1)"
            Case "ntext", "xml", "sysname" : Return "SS_NVARCHAR(" & If(name = "sysname", "128", "-1") & ")"
            Case "binary", "varbinary" : Return "SS_VARBINARY(" & a & ")"
            Case "image" : Return "SS_VARBINARY(-1)"
        End Select
        Throw New SqlError(2715, "Column, parameter, or variable #1: Cannot find data type " & name & ".")
    End Function

End Module
