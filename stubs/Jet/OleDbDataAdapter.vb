' Stand-in for the Jet OLE DB text driver, written for this project from the program's own calls
' (it is not the real provider). Under Mono, System.Data.OleDb throws NotImplementedException, so
' the Mono build compiles this file into the program itself: a type declared in the program's own
' source takes precedence over the framework's type of the same name, and
' clsMethods.ReadCSVFileToDataTable runs unchanged. A Windows build leaves it out and keeps the
' real provider. Only "SELECT * FROM [file.csv]" is read: from the folder that "Data Source="
' names, with HDR=Yes meaning the first row gives the column names (F1, F2, ... otherwise), fields
' separated by the FMT=Delimited(x) character (default ','), double-quoted fields with "" for a
' quote. Every column is a String; an empty field is DBNull, as the text driver gives it.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly m_selectCommandText As String
        Private ReadOnly m_connectionString As String

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            m_selectCommandText = selectCommandText
            m_connectionString = selectConnectionString
        End Sub

        ''' <summary>Adds the file's rows (and any missing columns) to the table; returns the row count.</summary>
        Public Function Fill(dataTable As DataTable) As Integer
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = m_connectionString
            Dim folder As String = If(builder.ContainsKey("Data Source"), CStr(builder("Data Source")), "")
            Dim extended As String = If(builder.ContainsKey("Extended Properties"), CStr(builder("Extended Properties")), "")

            Dim hasHeader As Boolean = True
            Dim delimiter As Char = ","c
            For Each part As String In extended.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq < 0 Then Continue For
                Dim key As String = part.Substring(0, eq).Trim().ToUpperInvariant()
                Dim value As String = part.Substring(eq + 1).Trim()
                If key = "HDR" Then
                    hasHeader = Not value.Equals("No", StringComparison.OrdinalIgnoreCase)
                ElseIf key = "FMT" Then
                    Dim m As Match = Regex.Match(value, "^Delimited\((.)\)$", RegexOptions.IgnoreCase)
                    If m.Success Then
                        delimiter = m.Groups(1).Value(0)
                    ElseIf value.Equals("TabDelimited", StringComparison.OrdinalIgnoreCase) Then
                        delimiter = ControlChars.Tab
                    End If
                End If
            Next

            Dim sel As Match = Regex.Match(If(m_selectCommandText, ""), "^\s*SELECT\s+\*\s+FROM\s+(?:\[(?<t>[^\]]+)\]|(?<t>[^\s;]+))\s*;?\s*$", RegexOptions.IgnoreCase)
            If Not sel.Success Then
                Throw New NotSupportedException("The text driver stand-in reads only ""SELECT * FROM [file]"", not: " & m_selectCommandText)
            End If
            Dim fileName As String = Path.Combine(LocalPath(folder), LocalPath(sel.Groups("t").Value).TrimStart(Path.DirectorySeparatorChar))
            If Not File.Exists(fileName) Then
                Throw New FileNotFoundException("The text file '" & sel.Groups("t").Value & "' was not found in '" & folder & "'.", fileName)
            End If

            Dim records As List(Of List(Of String)) = ParseRecords(File.ReadAllText(fileName), delimiter)

            ' The file's column k goes to columns(k): named by the header row, else F1, F2, ...
            Dim columns As New List(Of DataColumn)
            Dim first As Integer = 0
            If hasHeader AndAlso records.Count > 0 Then
                For Each name As String In records(0)
                    AddColumn(dataTable, columns, name)
                Next
                first = 1
            End If

            For r As Integer = first To records.Count - 1
                Dim fields As List(Of String) = records(r)
                While columns.Count < fields.Count
                    AddColumn(dataTable, columns, Nothing)
                End While
                Dim row As DataRow = dataTable.NewRow()
                For k As Integer = 0 To fields.Count - 1
                    If fields(k) IsNot Nothing Then row(columns(k)) = fields(k)
                Next
                dataTable.Rows.Add(row)
            Next
            Return records.Count - first
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Shared Sub AddColumn(table As DataTable, columns As List(Of DataColumn), name As String)
            Dim columnName As String = If(name, "").Trim()
            ' An empty or repeated header becomes F<n>, n being the column's place in the file.
            If columnName.Length = 0 OrElse columns.Exists(Function(c) String.Equals(c.ColumnName, columnName, StringComparison.OrdinalIgnoreCase)) Then
                columnName = "F" & (columns.Count + 1).ToString()
            End If
            Dim column As DataColumn
            If table.Columns.Contains(columnName) Then
                column = table.Columns(columnName)
            Else
                column = table.Columns.Add(columnName, GetType(String))
            End If
            columns.Add(column)
        End Sub

        Private Shared Function LocalPath(fileName As String) As String
            If Path.DirectorySeparatorChar = "/"c Then Return fileName.Replace("\"c, "/"c)
            Return fileName
        End Function

        ''' <summary>
        ''' The file's records; each field is its text, or Nothing when empty. Quoted fields may hold
        ''' the delimiter, line breaks and "" for a quote; unquoted ones are trimmed of spaces, and
        ''' spaces after a closing quote are ignored. Blank lines are skipped.
        ''' </summary>
        Private Shared Function ParseRecords(text As String, delimiter As Char) As List(Of List(Of String))
            Dim records As New List(Of List(Of String))
            Dim record As New List(Of String)
            Dim field As New StringBuilder()
            Dim quoted As Boolean = False      ' the current field began with a quote
            Dim inQuotes As Boolean = False    ' inside that quote
            Dim i As Integer = 0

            While i < text.Length
                Dim c As Char = text(i)
                If inQuotes Then
                    If c = """"c Then
                        If i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                            field.Append(""""c)
                            i += 1
                        Else
                            inQuotes = False
                        End If
                    Else
                        field.Append(c)
                    End If
                ElseIf c = """"c AndAlso Not quoted AndAlso field.ToString().Trim().Length = 0 Then
                    field.Clear()
                    quoted = True
                    inQuotes = True
                ElseIf c = delimiter Then
                    record.Add(FieldValue(field, quoted))
                    quoted = False
                ElseIf c = ControlChars.Cr OrElse c = ControlChars.Lf Then
                    If c = ControlChars.Cr AndAlso i + 1 < text.Length AndAlso text(i + 1) = ControlChars.Lf Then i += 1
                    Dim blank As Boolean = record.Count = 0 AndAlso Not quoted AndAlso field.ToString().Trim().Length = 0
                    record.Add(FieldValue(field, quoted))
                    quoted = False
                    If Not blank Then records.Add(record)
                    record = New List(Of String)
                ElseIf quoted Then
                    If Not Char.IsWhiteSpace(c) Then field.Append(c)
                Else
                    field.Append(c)
                End If
                i += 1
            End While

            If record.Count > 0 OrElse quoted OrElse field.ToString().Trim().Length > 0 Then
                record.Add(FieldValue(field, quoted))
                records.Add(record)
            End If
            Return records
        End Function

        Private Shared Function FieldValue(field As StringBuilder, quoted As Boolean) As String
            Dim value As String = If(quoted, field.ToString(), field.ToString().Trim())
            field.Clear()
            If value.Length = 0 Then Return Nothing
            Return value
        End Function

    End Class

End Namespace
