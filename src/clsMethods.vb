' Shared helper routines for writing and reading CSV text, creating and deleting files and
' folders, rounding money, parsing dates and flags, testing SQL Server connections and splitting a
' connection string into a ServerProperties object. The methods keep no state between calls, so
' they can be called in any order. ExportDataTableToCSV produces text that WriteToFile can save.
' Several helpers catch errors and return a default instead of throwing.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Text
Imports System.IO


Public Class clsMethods
    ''' <summary>
    ''' Overwrites the file when blnAppend is False and adds to its end when True; StreamWriter uses
    ''' UTF-8 because no encoding is given.
    ''' </summary>
    Public Shared Sub WriteToFile(ByVal strCSVContent As String, ByVal strDestinationFilePath As String, ByVal blnAppend As Boolean)
        Using objWriter = New StreamWriter(strDestinationFilePath, blnAppend)
            objWriter.Write(strCSVContent)
            objWriter.Dispose()
            objWriter.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Wraps every header and value in double quotes and doubles any embedded quote, so He said
    ''' "hi" becomes "He said ""hi""". Commas separate fields, a space follows the last field and
    ''' each line ends with CRLF. A table without rows yields only the header line.
    ''' </summary>
    Public Shared Function ExportDataTableToCSV(ByVal dtTable As DataTable) As String
        Dim strCSV As StringBuilder = New StringBuilder()
        Dim intColCount As Integer = dtTable.Columns.Count
        Dim dr As DataRow
        For i As Integer = 0 To intColCount - 1
            strCSV.Append("""" & dtTable.Columns(i).ColumnName.Replace("""", """""") & """")
            If i = intColCount - 1 Then
                strCSV.Append(" ")
            Else
                strCSV.Append(",")
            End If
        Next
        strCSV.Append(vbCrLf)
        For Each dr In dtTable.Rows
            For j As Integer = 0 To intColCount - 1
                ' A DBNull value converts to an empty string, so it is written as "".
                strCSV.Append("""" & dr(j).ToString().Replace("""", """""") & """")
                If j = intColCount - 1 Then
                    strCSV.Append(" ")
                Else
                    strCSV.Append(",")
                End If
            Next
            strCSV.Append(vbCrLf)
        Next
        Return strCSV.ToString
    End Function

    ''' <summary>
    ''' Uses the Jet text driver, where the data source is the file's folder and the table name is
    ''' the file name. Any extension other than .csv skips the query and returns an empty table
    ''' named CSVData.
    ''' </summary>
    Public Shared Function ReadCSVFileToDataTable(ByVal strSrcFilePath As String, ByVal strDelimited As String, ByVal blnHasHeaderRow As Boolean) As DataTable
        Dim strSQLString As String
        Dim dt As DataTable = New DataTable("CSVData")
        Dim strHasHeaderRow As String = "No"
        If blnHasHeaderRow = True Then
            strHasHeaderRow = "Yes"
        End If
        Try
            Dim strExtension As String = Path.GetExtension(strSrcFilePath).ToLower()
            If strExtension.Trim().ToLower() = ".csv" Then
                Dim strConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.GetDirectoryName(strSrcFilePath) & ";Extended Properties=""text;HDR=" & strHasHeaderRow & ";FMT=Delimited(,)"""
                ' The bracket is appended before the file name is taken, which still yields
                ' [name.csv].
                strSQLString = "SELECT * FROM  [" & Path.GetFileName(strSrcFilePath & "]")

                Using objAdapter As New OleDbDataAdapter(strSQLString, strConnectionString)
                    objAdapter.Fill(dt)
                    objAdapter.Dispose()
                End Using
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Creates the folder when it is missing and ignores any failure, so callers cannot assume the
    ''' folder exists afterwards.
    ''' </summary>
    Public Shared Sub CheckDir(ByVal strDir As String)
        Try
            If Directory.Exists(strDir) = False Then
                Directory.CreateDirectory(strDir)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ignores any error, such as a locked file or a missing folder.
    ''' </summary>
    Public Shared Sub DeleteFile(ByVal strFilePath As String)
        Try
            File.Delete(strFilePath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rounds to the nearest 0.05 by rounding the doubled value to one decimal. 12.34 becomes
    ''' 24.68, then 24.7, then 12.35. 12.32 becomes 24.64, then 24.6, then 12.30. If doubling
    ''' overflows, the input is returned unchanged.
    ''' </summary>
    Public Shared Function DecimalRoundUpMoney(ByVal decValue As Decimal) As Decimal
        Try
            decValue = decValue * 2
            decValue = Math.Round(decValue, 1, MidpointRounding.AwayFromZero)
            decValue = Math.Round(decValue / 2, 2)
        Catch ex As Exception

        End Try
        Return decValue
    End Function

    ''' <summary>
    ''' Expects day-first text with AM/PM, e.g. "05/03/24 2:15:00 PM" parses to 5 March 2024 14:15.
    ''' Text that does not match returns DateTime.MinValue instead of throwing.
    ''' </summary>
    Public Shared Function ConvertStringToDate(ByVal strDate As String) As Date
        Dim dtParsedDate As DateTime
        Try
            Dim formats = {"dd/MM/yy h:mm:ss tt", "dd/MM/yyyy h:mm:ss tt", "dd/MM/yy hh:mm:ss tt", "dd/MM/yyyy hh:mm:ss tt"}
            DateTime.TryParseExact(strDate, formats, System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, dtParsedDate)
        Catch ex As Exception
            Throw ex
        End Try
        Return dtParsedDate
    End Function

    ''' <summary>
    ''' Returns True only for "1" or "true" in any case, ignoring surrounding spaces. Nothing makes
    ''' the call throw.
    ''' </summary>
    Public Shared Function ConvertBitToBool(ByVal strValue As String) As Boolean
        Try
            If strValue.Trim = "1" Or strValue.ToUpper.Trim = "TRUE" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False for any open failure, such as a malformed string or an unreachable server. The
    ''' connection is closed on both paths.
    ''' </summary>
    Public Shared Function ConnectToDatabase(ByVal strConnectionString As String) As Boolean
        Dim conTest As SqlConnection = Nothing
        Try
            conTest = New SqlConnection(strConnectionString)
            conTest.Open()
        Catch ex As Exception
            Return False
        Finally
            If conTest IsNot Nothing Then conTest.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Splits the string on ";" and matches each segment by case-sensitive substring. It keeps only
    ''' the text between the first and second "=" of each match. If a key is missing, indexing the
    ''' split fails, and the fields not yet set stay "".
    ''' </summary>
    Public Shared Function ExtractServerConnectionString(ByVal strConn As String) As ServerProperties
        Dim i As Integer
        Dim strServer, strDatabase, strUsername, strPassword As String
        strServer = ""
        strDatabase = ""
        strUsername = ""
        strPassword = ""

        Dim outServer, outDatabase, outUsername, outPassword As String()
        Dim objServerProperties As New ServerProperties

        Try
            Dim arrInput() As String
            arrInput = Split(strConn, ";")

            For i = 0 To arrInput.Length - 1
                If InStr(arrInput(i), "Data Source") > 0 Then
                    strServer = arrInput(i)
                ElseIf InStr(arrInput(i), "Initial Catalog") > 0 Then
                    strDatabase = arrInput(i)
                ElseIf InStr(arrInput(i), "User ID") > 0 Then
                    strUsername = arrInput(i)
                ElseIf InStr(arrInput(i), "Password") > 0 Then
                    strPassword = arrInput(i)
                End If
            Next
            outServer = Split(strServer, "=")
            outDatabase = Split(strDatabase, "=")
            outUsername = Split(strUsername, "=")
            outPassword = Split(strPassword, "=")

            objServerProperties.ServerName = outServer(1)
            objServerProperties.DatabaseName = outDatabase(1)
            objServerProperties.Username = outUsername(1)
            objServerProperties.Password = outPassword(1)

        Catch ex As Exception
            ' Shows the error instead of rethrowing, so callers receive a partly filled object.
            MessageBox.Show("clsGeneralMethods - ExtractServerConnectionString - " & ex.Message)
        End Try
        Return objServerProperties
    End Function

End Class

''' <summary>
''' The constructor sets every property to "", so values that were never found read as empty rather
''' than Nothing.
''' </summary>
Public Class ServerProperties
    Public Sub New()
        ServerName = ""
        DatabaseName = ""
        Username = ""
        Password = ""
    End Sub
    Public Property ServerName As String
    Public Property DatabaseName As String
    Public Property Username As String
    Public Property Password As String
End Class
