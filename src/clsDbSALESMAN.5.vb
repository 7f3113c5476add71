Partial Friend NotInheritable Class clsDbSALESMAN

    '''<summary>
    '''Returns a strongly typed DataSet containing the specified data item using a WHERE clause with LIKE operators.
    '''</summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSALESMAN
        Try
            'Build the SQL statement based on the parameters passed
            Dim strSQL As String
            Dim aspParam As SqlClient.SqlParameter
            Dim asWhere As New List(Of String)

            'Get the base SQL statement
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            'For each parameter, add to the WHERE clause
            For Each aspParam In aspParams
                ' The column name is the parameter name with its '@' trimmed, e.g. @BRANCH_ID
                ' gives [BRANCH_ID] = @BRANCH_ID. Parameter names must therefore match SALESMAN
                ' column names.
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' String values become LIKE tests, so the caller supplies any % or _ wildcards,
                ' and a string without them acts as an exact match. Every other value, DBNull
                ' included, becomes an = test, and = against NULL matches no row under ANSI_NULLS.
                If TypeOf (aspParam.Value) Is String Then
                    asWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    asWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next

            'If we have a where clause, add it to the SQL
            If asWhere.Count > 0 Then
                ' Conditions are joined with AND, e.g. @CODE = 'A%' and @BRANCH_ID = 3 give WHERE
                ' [CODE] LIKE @CODE AND [BRANCH_ID] = @BRANCH_ID. With no parameters there is no
                ' WHERE, and every row is returned.
                strSQL = strSQL & " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            'Setup the command and dataadapter
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddRange attaches the caller's own SqlParameter objects. A parameter can sit in
                ' only one command's collection at a time, and disposing the command does not
                ' release it. Pass new parameter objects on every call, or a reused one throws
                ' ArgumentException.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    'Fill the dataset
                    GetDataSetLike = New clsDsSALESMAN
                    ' The table name must stay "SALESMAN" to match the typed table's TableName, so
                    ' that Fill loads the typed table instead of adding an untyped one.
                    adData.Fill(GetDataSetLike, "SALESMAN")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort reaches the caller as itself rather than
            ' wrapped in an ApplicationException.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    '''Returns a strongly typed DataSet containing the specified data item using a WHERE clause with LIKE operators.
    '''</summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSALESMAN
        Try
            'Build the SQL statement based on the parameters passed
            Dim strSQL As String
            Dim aspParam As SqlClient.SqlParameter
            Dim asWhere As New List(Of String)

            'Get the base SQL statement
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            'For each parameter, add to the WHERE clause
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' Same split as GetDataSetLike: strings use LIKE and all other values use =.
                If TypeOf (aspParam.Value) Is String Then
                    asWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    asWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next

            'If we have a where clause, add it to the SQL
            If asWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If
            'Only allow column names, brackets, commas and sort keywords in the ORDER BY clause
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)* *$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            ' ORDER BY cannot take a parameter, so the text is appended as given once the check
            ' passes. The check accepts only column names separated by commas, each optionally
            ' followed by ASC or DESC, e.g. "[NAME] DESC, [CODE]". An empty string fails, so a
            ' sort is required, and Nothing makes IsMatch throw.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            'Setup the command and dataadapter
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Same rule as in GetDataSetLike: each call needs parameter objects not yet added
                ' to any other command.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    'Fill the dataset
                    GetDataSetLikeSort = New clsDsSALESMAN
                    adData.Fill(GetDataSetLikeSort, "SALESMAN")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    '''Returns a DataSet containing all records in the SALESMAN table.
    '''</summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsSALESMAN
        Try
            'Define the SQL
            Dim strSQL As String
            ' No WHERE clause: every SALESMAN row is loaded into the DataSet.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            'Execute the sql
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetRecord = New clsDsSALESMAN
                    adData.Fill(GetRecord, "SALESMAN")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    '''Returns a strongly typed DataSet containing the specified data item.
    '''</summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSALESMAN
        Try
            'Build the SQL statement based on the parameters passed
            Dim strSQL As String
            Dim aspParam As SqlClient.SqlParameter
            Dim asWhere As New List(Of String)

            'Get the base SQL statement
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            'For each parameter, add to the WHERE clause
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' Every parameter uses =, whatever its type, so % and _ in a string are matched
                ' literally, not as wildcards.
                asWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
            Next

            'If we have a where clause, add it to the SQL
            If asWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            'Setup the command and dataadapter
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Each call needs parameter objects not yet added to any other command.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    'Fill the dataset
                    GetRecord = New clsDsSALESMAN
                    adData.Fill(GetRecord, "SALESMAN")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    '''Returns a strongly typed DataSet containing the specified data item using a WHERE clause with LIKE operators.
    '''</summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSALESMAN
        Try
            'Build the SQL statement based on the parameters passed
            Dim strSQL As String
            Dim aspParam As SqlClient.SqlParameter
            Dim asWhere As New List(Of String)

            'Get the base SQL statement
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            'For each parameter, add to the WHERE clause
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' Strings use LIKE with caller-supplied wildcards; other values, DBNull included,
                ' use =.
                If TypeOf (aspParam.Value) Is String Then
                    asWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    asWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next

            'If we have a where clause, add it to the SQL
            If asWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            'Setup the command and dataadapter
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Each call needs parameter objects not yet added to any other command.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    'Fill the dataset
                    GetRecordLike = New clsDsSALESMAN
                    adData.Fill(GetRecordLike, "SALESMAN")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Function


    '''<summary>
    '''Deletes all records from the SALESMAN table
    '''</summary>
    Friend Overloads Shared Sub Delete()
        Try
            'Define the SQL
            Dim strSQL As String
            ' No WHERE clause: every row in SALESMAN is removed.
            strSQL = "DELETE FROM [SALESMAN]"

            'Execute the sql
            Using cnData As New SqlClient.SqlConnection(g_strConnectionString)
                cnData.Open()
                Using cmdDelete As New SqlClient.SqlCommand(strSQL, cnData)
                    cmdDelete.ExecuteNonQuery()
                End Using
                cnData.Close()
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Delete: Error deleting data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Deletes all records from the SALESMAN table
    '''</summary>
    ''' <remarks>Does not wrap things in a transaction.</remarks>
    Friend Overloads Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection)
        Try
            'Define the SQL
            Dim strSQL As String
            strSQL = "DELETE FROM [SALESMAN]"

            'Execute the sql
            Using cmdDelete As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The command carries no transaction, so the connection must already be open and
                ' must have no pending local transaction. If it has one, ADO.NET throws
                ' InvalidOperationException; use the transaction overload instead.
                cmdDelete.ExecuteNonQuery()
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Delete: Error deleting data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Deletes all records from the SALESMAN table within the specified transaction.
    '''</summary>
    Friend Overloads Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction)
        Try
            'Define the SQL
            Dim strSQL As String
            strSQL = "DELETE FROM [SALESMAN]"

            'Execute the sql
            Using cmdDelete As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Runs inside stTransaction, so rolling that transaction back restores the deleted
                ' rows. stTransaction must belong to scConnection.
                cmdDelete.ExecuteNonQuery()
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Delete: Error deleting data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the active salespeople of one branch as a lookup list, using a connection of its own
    ''' rather than a caller's transaction.
    ''' </summary>
    Friend Shared Function GetSalesManLookupList(ByVal intBranchID As Integer) As DataTable
        Try
            'Get the record
            Dim strSQL As String

            ' The <>'Y' test also drops rows whose InActive is NULL, since a comparison with NULL
            ' is never true. Only ID, CODE and NAME come back, in an untyped table.
            strSQL = "SELECT [ID], [CODE], [NAME] FROM [SALESMAN] WHERE [BRANCH_ID]=@BRANCH_ID AND [InActive]<>'Y'"
            Using cnData As New SqlClient.SqlConnection(g_strConnectionString)
                cnData.Open()

                Using cmdLookup As New SqlClient.SqlCommand(strSQL, cnData)
                    ' A new parameter is built on each call, so no parameter object is ever shared
                    ' between commands.
                    cmdLookup.Parameters.Add(New SqlClient.SqlParameter("@BRANCH_ID", intBranchID))
                    Using adData As New SqlClient.SqlDataAdapter(cmdLookup)
                        GetSalesManLookupList = New DataTable("SalesMan")
                        adData.Fill(GetSalesManLookupList)
                    End Using
                End Using
                cnData.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetSalesManLookupList: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Function


End Class
