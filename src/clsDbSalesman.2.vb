' Reads and writes rows of the SALESMAN table through ADO.NET SqlClient, returning the typed
' classes clsDrSALESMAN, clsDtSALESMAN and clsDsSALESMAN. The two Update overloads run on a
' connection and transaction that the caller owns. Every read method instead opens its own
' connection from mdlDeclaration.g_strConnectionString and closes it before returning, so reads
' are not part of any caller's transaction. The filtered readers turn each SqlParameter name,
' minus its '@', into a bracketed column name in a WHERE clause joined with AND, and the Like
' variants compare string values with LIKE instead of =. Each method rethrows ThreadAbortException
' untouched and wraps every other failure in an ApplicationException that keeps the original as
' InnerException.
Partial Friend NotInheritable Class clsDbSALESMAN
#Region " Update methods "

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Update method for updating records in table "SALESMAN"
    ''' </summary>
    '''-----------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal intRECNUM As Integer, _
        ByVal intCOMPANY_ID As Integer, _
        ByVal intBRANCH_ID As Integer, _
        ByVal intID As Integer, _
        ByVal strCODE As String, _
        ByVal strNAME As String, _
        ByVal strTYPE As String, _
        ByVal decCOMM_PERCENT As Decimal, _
        ByVal strCOMM_TYPE As String, _
        ByVal decLOW1 As Decimal, _
        ByVal decHIGH1 As Decimal, _
        ByVal decPERCENT1 As Decimal, _
        ByVal decLOW2 As Decimal, _
        ByVal decHIGH2 As Decimal, _
        ByVal decPERCENT2 As Decimal, _
        ByVal decLOW3 As Decimal, _
        ByVal decHIGH3 As Decimal, _
        ByVal decPERCENT3 As Decimal, _
        ByVal decLOW4 As Decimal, _
        ByVal decHIGH4 As Decimal, _
        ByVal decPERCENT4 As Decimal, _
        ByVal decLOW5 As Decimal, _
        ByVal decHIGH5 As Decimal, _
        ByVal decPERCENT5 As Decimal, _
        ByVal decCOMM_PER_SALE As Decimal, _
        ByVal strinactive As String)

        ' Overwrites every column of the row whose RECNUM equals intRECNUM, including COMPANY_ID,
        ' BRANCH_ID and ID. A caller changing one field must therefore pass the current values of
        ' all the others. The connection must already be open, and stTransaction may be Nothing
        ' when the connection has no pending transaction.
        Try
            Dim strSQL As String

            'Set up the query.  Pass in just the fields, not the values as parameters.
            strSQL = "UPDATE [SALESMAN] SET " & _
                "[COMPANY_ID] = @COMPANY_ID, " & _
                "[BRANCH_ID] = @BRANCH_ID, " & _
                "[ID] = @ID, " & _
                "[CODE] = @CODE, " & _
                "[NAME] = @NAME, " & _
                "[TYPE] = @TYPE, " & _
                "[COMM_PERCENT] = @COMM_PERCENT, " & _
                "[COMM_TYPE] = @COMM_TYPE, " & _
                "[LOW1] = @LOW1, " & _
                "[HIGH1] = @HIGH1, " & _
                "[PERCENT1] = @PERCENT1, " & _
                "[LOW2] = @LOW2, " & _
                "[HIGH2] = @HIGH2, " & _
                "[PERCENT2] = @PERCENT2, " & _
                "[LOW3] = @LOW3, " & _
                "[HIGH3] = @HIGH3, " & _
                "[PERCENT3] = @PERCENT3, " & _
                "[LOW4] = @LOW4, " & _
                "[HIGH4] = @HIGH4, " & _
                "[PERCENT4] = @PERCENT4, " & _
                "[LOW5] = @LOW5, " & _
                "[HIGH5] = @HIGH5, " & _
                "[PERCENT5] = @PERCENT5, " & _
                "[COMM_PER_SALE] = @COMM_PER_SALE, " & _
                "[inactive] = @inactive " & _
                "WHERE [RECNUM] = @RECNUM"

            ' Passing stTransaction is what enlists the command. SqlClient refuses to execute a
            ' command on a connection with a pending local transaction unless the command carries
            ' that same transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Parameters are matched by name, so the order of these Add calls does not matter.
                ' A string argument that is Nothing leaves its parameter without a value, and
                ' SqlClient then rejects the command as missing that parameter; the error surfaces
                ' wrapped by the Catch below.
                scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@CODE", SqlDbType.VarChar).Value = strCODE
                scCommand.Parameters.Add("@NAME", SqlDbType.VarChar).Value = strNAME
                scCommand.Parameters.Add("@TYPE", SqlDbType.Char).Value = strTYPE
                ' No precision, scale or size is set on the Decimal, VarChar and Char parameters,
                ' so SqlClient derives them from each value, and the server converts them to the
                ' column types on assignment.
                scCommand.Parameters.Add("@COMM_PERCENT", SqlDbType.Decimal).Value = decCOMM_PERCENT
                scCommand.Parameters.Add("@COMM_TYPE", SqlDbType.Char).Value = strCOMM_TYPE
                scCommand.Parameters.Add("@LOW1", SqlDbType.Decimal).Value = decLOW1
                scCommand.Parameters.Add("@HIGH1", SqlDbType.Decimal).Value = decHIGH1
                scCommand.Parameters.Add("@PERCENT1", SqlDbType.Decimal).Value = decPERCENT1
                scCommand.Parameters.Add("@LOW2", SqlDbType.Decimal).Value = decLOW2
                scCommand.Parameters.Add("@HIGH2", SqlDbType.Decimal).Value = decHIGH2
                scCommand.Parameters.Add("@PERCENT2", SqlDbType.Decimal).Value = decPERCENT2
                scCommand.Parameters.Add("@LOW3", SqlDbType.Decimal).Value = decLOW3
                scCommand.Parameters.Add("@HIGH3", SqlDbType.Decimal).Value = decHIGH3
                scCommand.Parameters.Add("@PERCENT3", SqlDbType.Decimal).Value = decPERCENT3
                scCommand.Parameters.Add("@LOW4", SqlDbType.Decimal).Value = decLOW4
                scCommand.Parameters.Add("@HIGH4", SqlDbType.Decimal).Value = decHIGH4
                scCommand.Parameters.Add("@PERCENT4", SqlDbType.Decimal).Value = decPERCENT4
                scCommand.Parameters.Add("@LOW5", SqlDbType.Decimal).Value = decLOW5
                scCommand.Parameters.Add("@HIGH5", SqlDbType.Decimal).Value = decHIGH5
                scCommand.Parameters.Add("@PERCENT5", SqlDbType.Decimal).Value = decPERCENT5
                scCommand.Parameters.Add("@COMM_PER_SALE", SqlDbType.Decimal).Value = decCOMM_PER_SALE
                scCommand.Parameters.Add("@inactive", SqlDbType.Char).Value = strinactive

                ' The affected-row count is discarded, so a RECNUM that matches no row updates
                ' nothing and raises no error.
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Rethrown as is so that an aborting thread is not reported as an update failure by
            ' the wrapping Catch below.
            Throw

        Catch ex As Exception
            ' The message prefix names the method and table, while ex stays available as
            ' InnerException for the original SqlException details such as the server error
            ' number.
            Throw New ApplicationException("clsDbSALESMAN.Update: Error updating record in table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter())

        Dim strSQL As String
        Dim strFields As New List(Of String)
        Try
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Names without '@' are rejected before any SQL is built, because each name is
                ' used both as the placeholder and, once trimmed, as the column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The comparison is case-sensitive, so only the exact text "@RECNUM" is kept out
                ' of the SET list. TrimStart removes only leading '@' characters.
                If spParam.ParameterName <> "@RECNUM" Then strFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With two column parameters the result reads "UPDATE [SALESMAN] SET [NAME] = @NAME,
            ' [CODE] = @CODE WHERE [RECNUM] = @RECNUM".
            strSQL = "UPDATE [SALESMAN] SET " & String.Join(", ", strFields.ToArray()) & " WHERE [RECNUM] = @RECNUM"

            'Setup command and parameters
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddRange attaches the caller's own SqlParameter objects to this command. A
                ' parameter can belong to only one parameter collection at a time, so the same
                ' objects cannot be added to another command's collection unless they are first
                ' removed from this one.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Update: Error updating record in table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub


#End Region

#Region " GetDataRow methods "

    ''' <summary>
    ''' Returns the first row of an unfiltered, unordered SELECT, so which row comes back is up to
    ''' the server. Nothing is returned when the table is empty. Every row is transferred into
    ''' dtMain even though only one is kept.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrSALESMAN
        Dim drSALESMAN As clsDrSALESMAN

        drSALESMAN = Nothing
        Try
            Dim strSql As String

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            ' A fresh connection is made on each call from the shared connection string, so this
            ' read runs outside any transaction a caller holds on another connection.
            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        Using dtMain As New clsDtSALESMAN
                            daMain.Fill(dtMain)
                            ' The returned row stays attached to dtMain after the Using block
                            ' disposes that table, so its Table property still points there. The
                            ' DirectCast succeeds only if clsDtSALESMAN produces clsDrSALESMAN
                            ' rows; any other row type throws InvalidCastException, which the
                            ' Catch wraps.
                            If Not dtMain.Rows.Count <= 0 Then drSALESMAN = _
                                    DirectCast(dtMain.Rows(0), clsDrSALESMAN)
                        End Using
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        ' Nothing here means no row was found, because every failure throws instead of returning.
        Return drSALESMAN
    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDrSALESMAN
        Dim drSALESMAN As clsDrSALESMAN

        drSALESMAN = Nothing
        Try
            Dim strSql As String
            Dim spParam As SqlClient.SqlParameter
            Dim strFields As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name, unlike the TrimStart in the partial
                ' Update. A parameter whose Value is DBNull.Value produces a comparison with NULL,
                ' which matches no row under the default ANSI_NULLS setting.
                strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strFields.Count > 0 Then
                ' Join here is the Visual Basic Strings.Join, which takes the separator second and
                ' gives the same text as String.Join.
                strSql = String.Concat(strSql, _
                     " WHERE ", _
                     Join(strFields.ToArray(), " AND "))
            End If

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    ' The caller's SqlParameter objects are attached directly, so the
                    ' one-collection rule noted for the partial Update applies here too.
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        Using dtMain As New clsDtSALESMAN
                            daMain.Fill(dtMain)
                            If Not dtMain.Rows.Count <= 0 Then drSALESMAN = _
                                    DirectCast(dtMain.Rows(0), clsDrSALESMAN)
                        End Using
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return drSALESMAN
    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDrSALESMAN
        Dim drSALESMAN As clsDrSALESMAN

        drSALESMAN = Nothing
        Try
            Dim strSql As String
            Dim spParam As SqlClient.SqlParameter
            Dim strFields As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice rests on the runtime type of Value, not on SqlDbType. A number passed
                ' as the string "5" still gets LIKE, while Nothing or DBNull.Value gets =.
                If TypeOf spParam.Value Is String Then
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strFields.Count > 0 Then
                strSql = String.Concat(strSql, _
                     " WHERE ", _
                     Join(strFields.ToArray(), " AND "))
            End If

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        Using dtMain As New clsDtSALESMAN
                            daMain.Fill(dtMain)
                            If Not dtMain.Rows.Count <= 0 Then drSALESMAN = _
                                    DirectCast(dtMain.Rows(0), clsDrSALESMAN)
                        End Using
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return drSALESMAN
    End Function

#End Region

#Region " GetDataTable methods "

    ''' <summary>
    ''' Returns all rows, unordered. On success the result is never Nothing: an empty table yields a
    ''' clsDtSALESMAN with no rows.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtSALESMAN
        Dim dtSALESMAN As clsDtSALESMAN

        Try
            Dim strSql As String
            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        ' The table is created inside the Using blocks but is not itself in a
                        ' Using, so the caller receives and owns the filled table.
                        dtSALESMAN = New clsDtSALESMAN
                        daMain.Fill(dtSALESMAN)
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return dtSALESMAN
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtSALESMAN
        Dim dtSALESMAN As clsDtSALESMAN

        ' The pattern admits only spaces as padding, so text made of tabs or other whitespace is
        ' rejected and throws, even though the IsNullOrWhiteSpace test below would have skipped
        ' it. Dotted names such as "[dbo].[NAME]" also pass through the dotted part of the
        ' pattern, but column names containing spaces do not.
        Try
            Dim strSql As String
            ' Allows only comma-separated column names, each optionally followed by ASC or DESC,
            ' e.g. "[NAME], [CODE] DESC". Quotes, semicolons, parentheses, hyphens and other words are
            ' rejected before the text is joined into the SQL. The ArgumentException is raised
            ' inside the Try, so callers receive it wrapped in an ApplicationException.
            If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            ' strOrderBy is appended verbatim after ORDER BY. Nothing or an empty string adds no
            ' ORDER BY.
            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]" & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        dtSALESMAN = New clsDtSALESMAN
                        daMain.Fill(dtSALESMAN)
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return dtSALESMAN
    End Function

    ''' <summary>
    ''' Returns every row that matches all parameters by equality, with the WHERE clause built as in
    ''' the filtered GetDataRow. With no parameters it returns the whole table. Rows come back
    ''' unordered.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtSALESMAN
        Dim dtSALESMAN As clsDtSALESMAN

        Try
            Dim strSql As String
            Dim spParam As SqlClient.SqlParameter
            Dim strFields As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strFields.Count > 0 Then
                strSql = String.Concat(strSql, _
                     " WHERE ", _
                     Join(strFields.ToArray(), " AND "))
            End If

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        dtSALESMAN = New clsDtSALESMAN
                        daMain.Fill(dtSALESMAN)
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return dtSALESMAN
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtSALESMAN
        Dim dtSALESMAN As clsDtSALESMAN

        Try
            Dim strSql As String
            Dim spParam As SqlClient.SqlParameter
            Dim strFields As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strFields.Count > 0 Then
                strSql = String.Concat(strSql, _
                     " WHERE ", _
                     Join(strFields.ToArray(), " AND "))
            End If
            ' The sort text is checked only after the parameter names, so a bad parameter name is
            ' reported before a bad sort expression. Either error reaches the caller wrapped in
            ' ApplicationException.
            If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            ' Whitespace-only text that passed the check above adds nothing.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        dtSALESMAN = New clsDtSALESMAN
                        daMain.Fill(dtSALESMAN)
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return dtSALESMAN
    End Function

    ''' <summary>
    ''' Returns every row that matches all parameters, using LIKE for string values and = for the
    ''' rest, as in GetDataRowLike.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtSALESMAN
        Dim dtSALESMAN As clsDtSALESMAN

        Try
            Dim strSql As String
            Dim spParam As SqlClient.SqlParameter
            Dim strFields As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strFields.Count > 0 Then
                strSql = String.Concat(strSql, _
                     " WHERE ", _
                     Join(strFields.ToArray(), " AND "))
            End If

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        dtSALESMAN = New clsDtSALESMAN
                        daMain.Fill(dtSALESMAN)
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return dtSALESMAN
    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtSALESMAN
        Dim dtSALESMAN As clsDtSALESMAN

        Try
            Dim strSql As String
            Dim spParam As SqlClient.SqlParameter
            Dim strFields As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strFields.Count > 0 Then
                strSql = String.Concat(strSql, _
                     " WHERE ", _
                     Join(strFields.ToArray(), " AND "))
            End If
            ' Same sort-text check as GetDataTableSort.
            If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            ' ORDER BY must follow the WHERE clause, so the sort is appended only after the filter
            ' is built.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        dtSALESMAN = New clsDtSALESMAN
                        daMain.Fill(dtSALESMAN)
                    End Using
                End Using
                cnMain.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return dtSALESMAN
    End Function

#End Region

#Region " GetDataSet methods "

    ''' <summary>
    ''' Fills a new clsDsSALESMAN with all rows. Fill with the source name "SALESMAN" puts the rows
    ''' into the dataset's table of that name, and adds such a table if the dataset has none.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsSALESMAN
        Dim dsSALESMAN As clsDsSALESMAN

        Try
            Dim strSql As String
            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            Using cnMain As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSql, cnMain)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        dsSALESMAN = New clsDsSALESMAN()
                        daMain.Fill(dsSALESMAN, "SALESMAN")
                    End Using
                End Using
                cnMain.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        Return dsSALESMAN
    End Function

#End Region

End Class
