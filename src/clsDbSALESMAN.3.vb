Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbSALESMAN
#Region "SELECT"

#Region "DataTable"

    ''Retrieves contents of a table/view into a strongly typed .NET DataTable
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDtSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are not sorted. (Use GetDataTableSort()
    ''  in order to force a sort).
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDtSALESMAN
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [ID] = @ID
    ''
    ''Throws an exception in case of error.
    Friend Shared Function GetDataTable( _
                            ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDtSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            ' Fill matches result columns to the typed table's columns by name. A column added to
            ' this list that clsDtSALESMAN lacks is appended as an extra untyped column under the
            ' default MissingSchemaAction, so the list and the typed table must change together.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            ' Calling with no parameters passes an empty array, and the loop simply does nothing.
            ' An explicit Nothing in place of the array makes For Each throw a
            ' NullReferenceException, which is wrapped like any other error.
            For Each spParam In aspParams
                ' This check runs inside the Try, so the ApplicationException raised here reaches
                ' the caller wrapped in the outer ApplicationException, with this message as its
                ' InnerException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' The parameter name doubles as the column name: "@CODE" yields "[CODE] = @CODE".
                ' Trim strips '@' from both ends of the name, and whatever remains must be a
                ' SALESMAN column or the server rejects the statement.
                lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            ' With no parameters, the WHERE clause is omitted and every SALESMAN row is returned.
            ' Conditions are ANDed in argument order: @COMPANY_ID then @BRANCH_ID gives "WHERE
            ' [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID".
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                ' AddRange attaches the caller's SqlParameter objects to this command, and a
                ' parameter can belong to only one collection at a time. Disposing the command
                ' does not detach them, so passing the same instances to a second call fails with
                ' an ArgumentException, which the catch below wraps. Build fresh parameters for
                ' every call.
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataTable = New clsDtSALESMAN
                    ' Fill opens a closed connection and closes it again afterwards, while a
                    ' connection that is already open is left open. Each call fills a new
                    ' clsDtSALESMAN, so rows never accumulate across calls.
                    daData.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort keeps its type instead of becoming an
            ' ApplicationException. This catch must stay ahead of the general Exception catch, or
            ' it would never be reached.
            Throw
        Catch ex As Exception
            ' Every other failure, from the SQL client or from the '@' check, is wrapped with the
            ' original as InnerException, so callers that catch SqlException directly will not see
            ' it; inspect InnerException instead.
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function

#Region "Sort"
    ''Retrieves contents of a table/view into a .NET DataTable sorted by given Order By clause
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDtSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are sorted by the supplied ORDER BY clause parameter.
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDtSALESMAN
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [ID] = @ID
    ''   ORDER BY <strOrderBy>
    ''
    ''Throws an exception in case of error.
    ''
    Friend Shared Function GetDataTableSort( _
                            ByVal strOrderBy As String _
                            , ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDtSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            ' The WHERE clause has to be complete before ORDER BY is appended, because ORDER BY
            ' must come last in the statement.
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Add sort criteria
            strSQL += " ORDER BY " & strOrderBy

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                ' By this point strOrderBy has gone into the statement as raw SQL text. It must be
                ' a valid ORDER BY list such as "[NAME], [CODE] DESC"; an empty or Nothing value
                ' leaves a bare ORDER BY and the command fails.
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataTableSort = New clsDtSALESMAN
                    ' Rows arrive in the order the server returned them, and Fill keeps that order
                    ' in the DataTable. Re-sorting a view of the table afterwards does not change
                    ' the row order.
                    daData.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function
#End Region

#Region "searchText"
    ''Retrieves contents of a table/view into a strongly typed .NET DataTable
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDtSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are not sorted. (Use GetDataTableLikeSort()
    ''  in order to force a sort).
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDtSALESMAN
    ''  Text parameters are tested with LIKE, all others with =.
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [CODE] LIKE @CODE
    ''
    ''Throws an exception in case of error.
    ''
    Friend Shared Function GetDataTableLike( _
                            ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDtSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' Only a String value switches the test to LIKE, so wildcards in it take effect:
                ' "S%" matches every code starting with S, and "_" matches any one character. A
                ' string without wildcards behaves like an exact match. Numeric, date, Boolean and
                ' DBNull.Value values all fall through to "=".
                If TypeOf spParam.Value Is String Then
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    ' A DBNull.Value parameter lands here, and "= NULL" matches no row under SQL
                    ' Server's default ANSI_NULLS setting, so a null cannot be used to search for
                    ' empty columns.
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataTableLike = New clsDtSALESMAN
                    daData.Fill(GetDataTableLike)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function

#Region "Sort"
    ''Retrieves contents of a table/view into a .NET DataTable
    ''sorted by given sort criteria
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDtSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are sorted by the supplied ORDER BY clause parameter.
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDtSALESMAN
    ''  Text parameters are tested with LIKE, all others with =.
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [CODE] LIKE @CODE
    ''   ORDER BY <strOrderBy>
    ''
    ''Throws an exception in case of error.
    ''
    Friend Shared Function GetDataTableLikeSort( _
                            ByVal strOrderBy As String _
                            , ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDtSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' Same LIKE-versus-= rule as GetDataTableLike, so only String values act as
                ' patterns. Exact and pattern tests can be mixed in one call, for example an
                ' integer @COMPANY_ID with a string @NAME of "%SMITH%".
                If TypeOf spParam.Value Is String Then
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            ' The WHERE clause must be built before the ORDER BY text is appended below. With no
            ' parameters, the statement is just the full table followed by the sort.
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Add sort criteria
            strSQL += " ORDER BY " & strOrderBy

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataTableLikeSort = New clsDtSALESMAN
                    daData.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function
#End Region

#End Region

#End Region

#Region "DataSet"
    ''Retrieves contents of a table/view into a strongly typed .NET DataSet
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are not sorted. (Use GetDataSetSort()
    ''  in order to force an order of retrieval).
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDsSALESMAN
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''
    ''Throws an exception in case of error.
    Friend Shared Function GetDataSet( _
                            ByVal scConnection As SqlConnection _
                            ) _
                            As clsDsSALESMAN

        ' Takes no criteria, so every row of SALESMAN is loaded. Row order is whatever the server
        ' chooses and can differ between calls.
        Try
            Dim strSQL As String

            'Build command criteria
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataSet = New clsDsSALESMAN
                    ' The "SALESMAN" name directs the rows into the dataset table of that name. If
                    ' clsDsSALESMAN held no table so named, Fill would add a new untyped table and
                    ' leave the typed one empty, so this name must match the typed dataset.
                    daData.Fill(GetDataSet, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function

#Region "Sort"
    ''Retrieves contents of a table/view into a .NET DataSet, sorted by given sort columns/direct
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are sorted by the supplied ORDER BY clause parameter.
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDsSALESMAN
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   ORDER BY <strOrderBy>
    ''
    ''Throws an exception in case of error.
    ''
    Friend Shared Function GetDataSetSort( _
                            ByVal strOrderBy As String _
                            , ByVal scConnection As SqlConnection _
                            ) _
                            As clsDsSALESMAN

        Try
            ' strOrderBy is joined straight onto the FROM clause, with no WHERE between them. It
            ' must hold a valid ORDER BY list, because an empty value leaves a bare ORDER BY that
            ' the server rejects.
            Dim strSQL As String

            'Build command criteria
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN] ORDER BY " & strOrderBy

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataSetSort = New clsDsSALESMAN
                    ' Fills the "SALESMAN" table of a new clsDsSALESMAN. The ordering from the
                    ' query is kept in the table's row order.
                    daData.Fill(GetDataSetSort, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function
#End Region

    ''Retrieves contents of a table/view into a .NET DataSet using given values for
    '' columns matching criteria.
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are not sorted. (Use GetDataSetSort()
    ''  in order to force a sort).
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDsSALESMAN
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [ID] = @ID
    ''
    ''Throws an exception in case of error.
    Friend Shared Function GetDataSet( _
                            ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDsSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' Same equality rule as GetDataTable: every parameter, including String ones, is
                ' tested with "=". Wildcards in a string value are compared literally here, so
                ' "S%" only matches a code that is literally S%.
                lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                ' Fresh SqlParameter instances are required on each call, as in GetDataTable,
                ' because the command keeps ownership of these after it is disposed.
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataSet = New clsDsSALESMAN
                    daData.Fill(GetDataSet, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function

#Region "Sort"
    ''Retrieves contents of a table/view into a .NET DataSet using given values for
    '' columns matching criteria, sorted by given sort columns/direct
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are sorted by the supplied ORDER BY clause parameter.
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDsSALESMAN
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [ID] = @ID
    ''   ORDER BY <strOrderBy>
    ''
    ''Throws an exception in case of error.
    Friend Shared Function GetDataSetSort( _
                            ByVal strOrderBy As String _
                            , ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDsSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            ' The conditions are joined before ORDER BY is added, since SQL Server requires ORDER
            ' BY after WHERE.
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Add sort criteria
            strSQL += " ORDER BY " & strOrderBy

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataSetSort = New clsDsSALESMAN
                    ' Fill only opens the connection if it was closed, and it returns it to that
                    ' same state afterwards.
                    daData.Fill(GetDataSetSort, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function
#End Region

    ''Retrieves contents of a table/view into a .NET DataSet using given values for
    '' columns matching criteria. Text fields are tested against matching pattern.
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are not sorted. (Use GetDataSetLikeSort()
    ''  in order to force a sort).
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDsSALESMAN
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [CODE] LIKE @CODE
    ''
    ''Throws an exception in case of error.
    ''
    Friend Shared Function GetDataSetLike( _
                            ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDsSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' String values become LIKE patterns and all other values use "=". For example,
                ' @COMPANY_ID = 1 with @CODE = "A%" selects company 1 codes beginning with A.
                If TypeOf spParam.Value Is String Then
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataSetLike = New clsDsSALESMAN
                    ' The dataset table name must stay "SALESMAN" to match clsDsSALESMAN, as in
                    ' GetDataSet.
                    daData.Fill(GetDataSetLike, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function

#Region "Sort"
    ''Retrieves contents of a table/view into a .NET DataSet using given values for
    '' columns matching criteria, sorted by given sort columns/direct
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Returned rows are sorted by the supplied ORDER BY clause parameter.
    ''  Retrieved Data Table is returned in a new instance of the strongly typed class clsDsSALESMAN
    ''  Text parameters are tested with LIKE, all others with =.
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [CODE] LIKE @CODE
    ''   ORDER BY <strOrderBy>
    ''
    ''Throws an exception in case of error.
    ''
    Friend Shared Function GetDataSetLikeSort( _
                            ByVal strOrderBy As String _
                            , ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDsSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' Same mixed rule as GetDataSetLike: patterns apply only to String values.
                If TypeOf spParam.Value Is String Then
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            ' An empty parameter list skips WHERE, so the statement becomes a full-table read
            ' ordered by strOrderBy.
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Add sort criteria
            strSQL += " ORDER BY " & strOrderBy

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetDataSetLikeSort = New clsDsSALESMAN
                    daData.Fill(GetDataSetLikeSort, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function
#End Region
#End Region

#Region "GetRecord"
    ''Selects records from a table/view into a typed dataset
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''
    ''Throws an exception in case of error.
    Friend Shared Function GetRecord( _
                            ByVal scConnection As SqlConnection _
                            ) _
                            As clsDsSALESMAN
        ' No WHERE clause is built, so every SALESMAN row is returned, filled into a new
        ' clsDsSALESMAN.
        Try
            Dim strSQL As String

            'Build command criteria
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetRecord = New clsDsSALESMAN
                    daData.Fill(GetRecord, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function
    ''Selects a record from a table/view into a typed dataset
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [ID] = @ID
    ''
    ''Throws an exception in case of error.
    Friend Shared Function GetRecord( _
                            ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDsSALESMAN

        ' Nothing limits the result to one row. If the criteria match several records, all of them
        ' are filled, and if none match, the SALESMAN table is returned empty rather than Nothing.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' Every criterion is an exact "=" test, so a unique match needs parameters naming
                ' the key columns, for example @RECNUM alone.
                lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                ' The command takes ownership of the caller's parameters here. Reusing them in
                ' another call raises an ArgumentException that is then wrapped.
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetRecord = New clsDsSALESMAN
                    daData.Fill(GetRecord, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function

    ''Selects a record from a table/view into a typed dataset
    ''  Table: SALESMAN
    ''  Returned Table Type: clsDsSALESMAN
    ''  Selects columns:
    ''      RECNUM
    ''      COMPANY_ID
    ''      BRANCH_ID
    ''      ID
    ''      CODE
    ''      NAME
    ''      TYPE
    ''      COMM_PERCENT
    ''      COMM_TYPE
    ''      LOW1
    ''      HIGH1
    ''      PERCENT1
    ''      LOW2
    ''      HIGH2
    ''      PERCENT2
    ''      LOW3
    ''      HIGH3
    ''      PERCENT3
    ''      LOW4
    ''      HIGH4
    ''      PERCENT4
    ''      LOW5
    ''      HIGH5
    ''      PERCENT5
    ''      COMM_PER_SALE
    ''      inactive
    ''
    ''  Text parameters are tested with LIKE, all others with =.
    ''
    ''Construcs a select command of the following flavor:
    ''  SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]
    ''   FROM [SALESMAN]
    ''   WHERE [RECNUM] = @RECNUM AND [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID AND [CODE] LIKE @CODE
    ''
    ''Throws an exception in case of error.
    ''
    Friend Shared Function GetRecordLike( _
                            ByVal scConnection As SqlConnection _
                            , ByVal ParamArray aspParams() As SqlParameter _
                            ) _
                            As clsDsSALESMAN

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter

            'Build command criteria
            Dim lstrEQConditions As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT]" & _
                        ", [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3]" & _
                        ", [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' A String value becomes a LIKE pattern, so a code search can return many rows.
                ' "%" alone matches every non-null value in that column.
                If TypeOf spParam.Value Is String Then
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    lstrEQConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            ' With no parameters this falls back to the unfiltered read done by GetRecord without
            ' criteria.
            If lstrEQConditions.Count > 0 Then
                strSQL += " WHERE " & Join(lstrEQConditions.ToArray, " AND ")
            End If

            'Prepare command
            Using cmdData As New SqlCommand(strSQL, scConnection)
                cmdData.Parameters.AddRange(aspParams)
                Using daData As New SqlDataAdapter(cmdData)
                    'Execute command
                    GetRecordLike = New clsDsSALESMAN
                    ' An empty match still yields a dataset whose SALESMAN table has zero rows, so
                    ' callers should check the row count before reading the first row.
                    daData.Fill(GetRecordLike, "SALESMAN")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Kept ahead of the general catch so thread aborts are not wrapped.
            Throw
        Catch ex As Exception
            ' Wraps the original error as InnerException, including a rejected parameter name.
            Throw New ApplicationException _
                    ("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & _
                        ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

End Class
