' Reads rows of the BRANCH table into the typed dataset clsDsBRANCH, the typed table clsDtBRANCH
' or a single clsDrBRANCH row, always selecting the same fixed column list. Filters arrive as
' SqlParameters whose names double as column names, so "@SUBURB" becomes "[SUBURB] = @SUBURB", and
' several filters are joined with AND; the Like variants switch to LIKE when a value is a String.
' Sort text is pasted into an ORDER BY only after it passes a pattern check. Methods returning a
' dataset open and close their own connection from g_strConnectionString, while the row and table
' methods run on a connection the caller passes in. Every failure other than a thread abort
' reaches the caller as an ApplicationException that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbBRANCH

#Region "SQL Select Statements for BRANCH table"

    '-----------------------------------------------------------------------------------------
    '                      DATA RETRIEVAL METHODS FOR CLSDBBRANCH
    '-----------------------------------------------------------------------------------------

    ' ------------------------------------------------------------------------------------------
    ' Name             : GetDataSetSort
    ' Type             : Function
    ' Purpose          : To return a dataset based on the action parameter.
    '                    Overloaded with a parameter for sorting order
    '                    Overloaded again with sql parameters for filter criteria
    ' Return Value     : Dataset object.
    ' ------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsBRANCH
        Try
            ' The sort text is pasted straight into the SQL, so it may contain only column names
            ' separated by commas, each optionally followed by ASC or DESC. "[SUBURB], [ID] DESC"
            ' passes. Text with a quote, semicolon, dash, parenthesis or other word is rejected
            ' before any connection is opened. An empty string also passes and adds no ORDER BY.
            ' Nothing makes Regex.IsMatch throw. In every case the caller receives the error
            ' wrapped in an ApplicationException.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' With strOrderBy "[SUBURB] DESC" the statement ends "FROM [BRANCH] ORDER BY [SUBURB]
            ' DESC". Whitespace-only text passes the check but is dropped here, so the statement
            ' has no ORDER BY and the server's own row order applies.
            Dim strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]" & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)
            ' Each call opens its own connection from g_strConnectionString; the Using blocks
            ' close and release it even when Fill throws part way through.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' A new typed dataset is created on every call, so no two callers share a
                        ' result; if Fill fails, the Catch below rethrows and the half-filled
                        ' dataset is never returned.
                        GetDataSetSort = New clsDsBRANCH
                        ' Fill puts the rows into the table named BRANCH inside the dataset,
                        ' creating that table if the dataset does not already define it, and adds
                        ' one row per record returned.
                        sdaAdapter.Fill(GetDataSetSort, "BRANCH")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            ' The original exception's message is appended to the text and the exception is kept
            ' as InnerException, so the SQL or connection error can still be inspected by the
            ' caller.
            Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Returns every BRANCH row whose columns equal all of the given parameter values, or the whole
    ''' table when no parameters are passed.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsBRANCH
        Try
            ' asParams gathers one condition per parameter; they are joined into a single WHERE
            ' clause once the loop ends.
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' The leading "@" is required because the name serves both as the SQL placeholder
                ' and, with the "@" removed, as the column name. A name without it is rejected
                ' before any connection opens, and the exception thrown here is caught below and
                ' wrapped a second time.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim strips "@" from both ends of the name, so "@ID" yields "[ID] = @ID". The
                ' value stays inside the parameter and is never pasted into the SQL text.
                asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            If asParams.Count > 0 Then
                ' With parameters @STATE and @SUBURB the statement ends "WHERE [STATE] = @STATE
                ' AND [SUBURB] = @SUBURB". With none, no WHERE is added and every row comes back.
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                    ' The same parameter objects supply the values for the placeholders built
                    ' above. A parameter holding DBNull.Value still produces "= @name", which
                    ' under SQL Server's default ANSI_NULLS setting matches no row, so NULL
                    ' columns cannot be selected this way.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsBRANCH
                        sdaAdapter.Fill(GetDataSet, "BRANCH")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter of GetDataSet with the checked sort of the unfiltered
    ''' GetDataSetSort, giving "SELECT ... WHERE ... ORDER BY ...".
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsBRANCH
        Try
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            If asParams.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            ' The sort is checked and appended only after the WHERE clause is built, because ORDER
            ' BY must come last in the statement. The check is the same as in the
            ' unfiltered overload.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' Whitespace-only sort text leaves the statement without an ORDER BY, exactly as in
            ' the unfiltered overload.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSelectCmd &= " ORDER BY " & strOrderBy
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                    ' The parameters are attached only after the statement text is complete; they
                    ' supply the values for every placeholder in the WHERE clause.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsBRANCH
                        sdaAdapter.Fill(GetDataSetSort, "BRANCH")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataSet, except that a String value is matched with LIKE, so the caller
    ''' controls the pattern through the value itself.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsBRANCH
        Try
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a String value switches the condition to LIKE. A value of "North%" for
                ' @SUBURB matches every suburb beginning with North, and an underscore or bracket
                ' in the value also acts as a pattern character. Numbers, dates, Nothing and
                ' DBNull.Value are not Strings, so they fall through to "=".
                If TypeOf (spParam.Value) Is String Then
                    asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            If asParams.Count > 0 Then
                ' Conditions of both kinds are joined with AND, so "[SUBURB] LIKE @SUBURB AND [ID]
                ' = @ID" requires both to hold.
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                    ' The parameter values are sent unchanged; no wildcards are added, so a string
                    ' with no pattern characters matches only the exact text, much as "=" would.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetLike = New clsDsBRANCH
                        sdaAdapter.Fill(GetDataSetLike, "BRANCH")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Applies the LIKE-or-equals filter of GetDataSetLike and then the checked ORDER BY, in that
    ''' order, so the sort always ends the statement.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsBRANCH
        Try
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same rule as GetDataSetLike: a String value gets LIKE and any other value gets
                ' "=".
                If TypeOf (spParam.Value) Is String Then
                    asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            If asParams.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            ' The sort goes after the WHERE clause because ORDER BY must come last. The same
            ' check applies, and a rejected sort never opens a connection.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' Text such as "[STATE], [SUBURB] ASC" is appended after the WHERE clause; blank text
            ' leaves the result in the server's order.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSelectCmd &= " ORDER BY " & strOrderBy
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetLikeSort = New clsDsBRANCH
                        sdaAdapter.Fill(GetDataSetLikeSort, "BRANCH")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same unfiltered query as GetDataSet without parameters and returns every BRANCH row
    ''' in a new dataset. Nothing here limits the result to one record.
    ''' </summary>
    Friend Shared Function GetRecord() As clsDsBRANCH
        Try
            Dim strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecord = New clsDsBRANCH
                        sdaAdapter.Fill(GetRecord, "BRANCH")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            ' The message is tagged GetRecord so failures can be told apart from the GetDataSet
            ' family in logs.
            Throw New ApplicationException("clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter identical to GetDataSet. A call with no arguments resolves to the
    ''' parameterless overload above, since VB prefers a method that needs no ParamArray expansion.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsBRANCH
        Try
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Each parameter becomes "[column] = @column"; there is no sort option in this
                ' overload.
                asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            If asParams.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecord = New clsDsBRANCH
                        sdaAdapter.Fill(GetRecord, "BRANCH")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Same LIKE-or-equals filtering as GetDataSetLike, returned in a new dataset and reported
    ''' under the GetRecord name on failure.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsBRANCH
        Try
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A String value gets LIKE, so a caller looking for one exact record should pass
                ' text without "%" or "_".
                If TypeOf (spParam.Value) Is String Then
                    asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            If asParams.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsBRANCH
                        sdaAdapter.Fill(GetRecordLike, "BRANCH")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ' ------------------------------------------------------------------------------------------
    ' Name             : GetDataRow
    ' Type             : Function
    ' Purpose          : To return a single records from the table but not as an empty dataset 
    '                    Overloaded with filter criteria passed as SqlParameters
    ' Return Value     : The first matching row or Nothing
    ' ------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDbBRANCH.clsDrBRANCH
        ' drBRANCH stays Nothing unless a row is found, which is how callers learn that no record
        ' matched.
        Dim drBRANCH As clsDbBRANCH.clsDrBRANCH = Nothing
        Try
            Dim strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            ' The command runs on the caller's connection. Fill opens a closed connection and
            ' closes it again afterwards, but leaves an already open one open, so opening and
            ' closing remain the caller's job.
            Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtBRANCH As New clsDbBRANCH.clsDtBRANCH
                        ' No ORDER BY is sent, so with several rows the server decides which one
                        ' comes first.
                        sdaAdapter.Fill(dtBRANCH)
                        If dtBRANCH.Rows.Count > 0 Then
                            ' Only row 0 is kept; any further rows are discarded with the table.
                            drBRANCH = dtBRANCH.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
        ' Reached only when no exception was thrown, so the result is either the first row or
        ' Nothing.
        Return drBRANCH
    End Function

    ''' <summary>
    ''' Returns the first row matching all parameters by equality, on the caller's connection, or
    ''' Nothing when no row matches. Passing no parameters behaves like the single-argument
    ''' overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbBRANCH.clsDrBRANCH
        Dim drBRANCH As clsDbBRANCH.clsDrBRANCH = Nothing
        Try
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' "@ID" becomes "[ID] = @ID"; a name lacking "@" is rejected before the command is
                ' built and is reported wrapped in a second ApplicationException.
                asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            If asParams.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                ' Parameters supply the values for the WHERE placeholders; the connection's open
                ' state is left as the caller set it.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtBRANCH As New clsDbBRANCH.clsDtBRANCH
                        sdaAdapter.Fill(dtBRANCH)
                        ' With several matches only the first is returned, and because there is no
                        ' ORDER BY which one that is depends on the server.
                        If dtBRANCH.Rows.Count > 0 Then
                            drBRANCH = dtBRANCH.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
        Return drBRANCH
    End Function

    ''' <summary>
    ''' Returns the first row found with the LIKE-or-equals filter, or Nothing. A pattern such as
    ''' "North%" can match many rows, but only one is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbBRANCH.clsDrBRANCH
        Dim drBRANCH As clsDbBRANCH.clsDrBRANCH = Nothing
        Try
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A String value gets LIKE; every other value, including DBNull.Value, gets "=".
                If TypeOf (spParam.Value) Is String Then
                    asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            If asParams.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtBRANCH As New clsDbBRANCH.clsDtBRANCH
                        sdaAdapter.Fill(dtBRANCH)
                        ' An empty result leaves drBRANCH as Nothing rather than returning an
                        ' empty table.
                        If dtBRANCH.Rows.Count > 0 Then
                            drBRANCH = dtBRANCH.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
        Return drBRANCH
    End Function

    ' ------------------------------------------------------------------------------------------
    ' Name             : GetDataTable
    ' Type             : Function
    ' Purpose          : Populates the data adaptor and returns the result table back to the 
    '                    caller as opposed to the dataset.
    '                    This is especially useful when we are using custom table adaptor.
    ' Return Value     : Data table object.
    ' ------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDbBRANCH.clsDtBRANCH
        ' Fills a new typed table with every BRANCH row using the caller's connection; unlike
        ' GetDataRow it returns the whole table, and an empty table when there are no rows.
        Try
            Dim strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            ' No connection is opened here. Fill opens a closed connection and closes it
            ' afterwards, or uses an open one and leaves it open.
            Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTable = New clsDbBRANCH.clsDtBRANCH
                    ' Rows go straight into the typed table rather than into a dataset, so callers
                    ' get clsDtBRANCH with its typed rows.
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Takes the sort text first and the connection second, the reverse of the other table methods.
    ''' It returns all rows ordered by the checked text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDbBRANCH.clsDtBRANCH
        Try
            ' The sort text is checked before the command is built, so rejected text never reaches
            ' the server. The check is the same as in GetDataSetSort.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' With "[ID]" the statement ends "FROM [BRANCH] ORDER BY [ID]"; with blank text no
            ' ORDER BY is added.
            Dim strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]" & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDbBRANCH.clsDtBRANCH
                    ' A sort rejected above never reaches this Fill; the caller's connection is
                    ' not touched in that case.
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row matching all parameters by equality in a new typed table on the caller's
    ''' connection; with no parameters it matches the single-argument overload.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbBRANCH.clsDtBRANCH
        Try
            Dim asParams As New List(Of String), strSelectCmd As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' "@STATE" becomes "[STATE] = @STATE"; several conditions are joined with AND
                ' below.
                asParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            If asParams.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asParams.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                ' The parameter objects join this command's collection and supply the placeholder
                ' values; a DBNull.Value parameter matches no row under the default ANSI_NULLS
                ' setting.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTable = New clsDbBRANCH.clsDtBRANCH
                    ' An empty result still returns an empty table, not Nothing, unlike
                    ' GetDataRow.
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Exp As Exception
            Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & Exp.Message, Exp)
        End Try
    End Function

#End Region

End Class
