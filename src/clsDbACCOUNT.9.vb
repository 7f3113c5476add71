' Reads rows of the ACCOUNT table from SQL Server, either into the typed dataset clsDsACCOUNT or
' as a single clsDrACCOUNT row. Every method selects the same explicit column list and differs
' only in how it filters and orders. The "Like" variants compare String parameter values with LIKE
' and all other values with "=". GetRecord with parameters always uses "=", and the sort variant
' appends a caller-supplied ORDER BY. Each filter is a SqlParameter whose name serves twice: "@X"
' names column [X] in the WHERE text and also supplies the value bound to it. The dataset methods
' open and dispose their own connection from the shared connection string, while GetDataRow runs
' on a connection the caller owns, and every failure except a thread abort is rethrown as an
' ApplicationException that carries the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbACCOUNT

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Class clsDbACCOUNT 
    '   Provides instance creation and aggregation based data retrieval from table ACCOUNT
    '   Will construct a dataset (clsDsACCOUNT) containing table ACCOUNT data
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


#Region "Selection utility Methods"

    ' Will create a dataset containing 0 or more rows of ACCOUNT  based on the aspParams array.
    ' Supply fields in aspParams to select by. The parameter name is "@" followed by the fieldname.
    ' Uses "LIKE" logic for parameters with a string value
    ' Will throw ApplicationException for parameter names without a leading '@'

    Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlParameter) As clsDsACCOUNT
        ' Everything below sits inside this Try, including the parameter-name check. The
        ' ApplicationException raised for a missing '@' is therefore caught by the general handler
        ' and rethrown inside a second ApplicationException. Callers see the name-check message
        ' appended after the retrieval-error prefix, with the first exception as InnerException.
        Try
            'Build SELECT string with paramters based on aspParams
            Dim strSQL As String = _
                "SELECT " & _
                    "[RECNUM], " & _
                    "[COMPANY_ID], " & _
                    "[BRANCH_ID], " & _
                    "[ID], " & _
                    "[ACAREA_ID], " & _
                    "[ACGROUP_ID], " & _
                    "[CODE], " & _
                    "[DESC], " & _
                    "[DATE_CREATED], " & _
                    "[OPENING_BALANCE], " & _
                    "[CURRENT_BALANCE], " & _
                    "[CREDIT_RETURN], " & _
                    "[TYPE], " & _
                    "[GLCHART_ID], " & _
                    "[INTERNAL], " & _
                    "[BILLING_ACCOUNT], " & _
                    "[STREET_ADDRESS], " & _
                    "[STREET_SUBURB], " & _
                    "[STREET_STATE], " & _
                    "[STREET_POSTCODE], " & _
                    "[POSTAL_ADDRESS], " & _
                    "[POSTAL_SUBURB], " & _
                    "[POSTAL_STATE], " & _
                    "[POSTAL_POSTCODE], " & _
                    "[DEL_ADDRESS], " & _
                    "[DEL_SUBURB], " & _
                    "[DEL_STATE], " & _
                    "[DEL_POSTCODE], " & _
                    "[REFERENCE], " & _
                    "[CREDLIMIT_TYPE], " & _
                    "[CREDLIMIT_AMT], " & _
                    "[CREDLIMIT_DAYS], " & _
                    "[CREDLIMIT_STOP], " & _
                    "[TAX_EXEMPT_NUM], " & _
                    "[RETAIL_WSALE], " & _
                    "[SALES_AREA], " & _
                    "[DELIVERY_AMT], " & _
                    "[PRICE_CODE], " & _
                    "[ORDERNUM_REQ], " & _
                    "[BF_OR_OI], " & _
                    "[CASH_OR_ACCOUNT], " & _
                    "[RRP_DISPLAY], " & _
                    "[ACCOUNT_FEE], " & _
                    "[LAST_STATEMENT], " & _
                    "[MATRIX_COUNT], " & _
                    "[LEAD_TIME], " & _
                    "[CHEQUE_NAME], " & _
                    "[BANK_NAME], " & _
                    "[BANK_BRANCH], " & _
                    "[BANK_ACCOUNT], " & _
                    "[ACCOUNT_NUMBER], " & _
                    "[NUMBER_VEHICLES], " & _
                    "[COMMENTS], " & _
                    "[EFT], " & _
                    "[PRINTER_NUMBER], " & _
                    "[DRIVERS_LICENCE], " & _
                    "[LICENCE_EXPIRY], " & _
                    "[DATE_OF_BIRTH], " & _
                    "[FLOORPLAN_AMT], " & _
                    "[ABN], " & _
                    "[NOT_GST_REG], " & _
                    "[DEALER_LICENCE], " & _
                    "[INACTIVE], " & _
                    "[DISPLAY_NAME], " & _
                    "[PRICE_INC_GST], " & _
                    "[ORDER_NUM_QTY], " & _
                    "[GENDER], " & _
                    "[PRIVACY], " & _
                    "[USE_BACKORDER], " & _
                    "[CASH_PRINT_OPT], " & _
                    "[CODE2], " & _
                    "[ZERO_DATE], " & _
                    "[SALETYPE_ID], " & _
                    "[SOURCE], " & _
                    "[CUSTOMERSTATUS], " & _
                    "[AMOUNT1], " & _
                    "[AMOUNT2], " & _
                    "[AMOUNT3], " & _
                    "[PRINT_BPAY], " & _
                    "[BPAY_REFERENCE], " & _
                    "[BPAY_TYPE], " & _
                    "[LOYALCAM_ID], " & _
                    "[LOYALTY_MEMNUM], " & _
                    "[LOY_POINTS_ACCUM], " & _
                    "[LOY_QUAL_TO_REDEEM], " & _
                    "[DT_LASTUPDATED], " & _
                    "[LABOUR_PRICE_CODE], " & _
                    "[IS_COMPANY], " & _
                    "[PERMS_ALLOWED], " & _
                    "[STREET_COUNTRY], " & _
                    "[POSTAL_COUNTRY], " & _
                    "[DEL_COUNTRY], " & _
                    "[OSO_UID], " & _
                    "[OSO_PWD], " & _
                    "[OSO_WAU_Rec], " & _
                    "[OSO_Active], " & _
                    "[CO_EXT_ID], " & _
                    "[SERVER_ERROR], " & _
                    "[SYNC_TOKEN], " & _
                    "[SYNC_NEW_REC] " & _
                "FROM [ACCOUNT]"

            ' Append the Where clause
            Dim aspParam As SqlParameter
            ' Holds one condition string per parameter, in the order the parameters were passed.
            ' With no parameters the list stays empty, the query gets no WHERE clause, and every
            ' row of ACCOUNT is returned.
            Dim alsWhereParamArray As New List(Of String)
            ' A ParamArray called with no arguments yields an empty array, so this loop simply
            ' does not run. An element that is Nothing fails when ParameterName is read, and that
            ' failure reaches the caller as the wrapped ApplicationException.
            For Each aspParam In aspParams
                ' The '@' is required because the same name is written into the SQL text as the
                ' placeholder, and SQL Server placeholders start with '@'. Checking here rejects a
                ' bad name before any connection is opened.
                If (Not aspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If

                ' Only the runtime type of Value chooses the operator; SqlDbType is ignored. A
                ' String value gets LIKE, while an Integer, Date, DBNull or unset (Nothing) value
                ' gets "=". Under SQL Server's default ANSI_NULLS behaviour "= NULL" matches no
                ' row, so a DBNull value does not find rows whose column is null.
                If (TypeOf (aspParam.Value) Is String) Then
                    ' Trim removes '@' from both ends of the name to form the column identifier.
                    ' For example, "@CODE" with value "AB%" gives "[CODE] LIKE @CODE" and matches
                    ' every code starting with AB. A value without % or _ wildcards behaves as an
                    ' exact match. The trimmed name must equal a real column name or the server
                    ' rejects the query.
                    alsWhereParamArray.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Non-string example: "@BRANCH_ID" with the Integer 3 produces "[BRANCH_ID] =
                    ' @BRANCH_ID". A second parameter with the same name adds a second clause for
                    ' that column instead of replacing the first.
                    alsWhereParamArray.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam

            ' Add the Where clause to the SELECT string
            If (alsWhereParamArray.Count > 0) Then
                ' Strings.Join puts AND between the conditions, so each extra parameter narrows
                ' the result. Two parameters give, for example, "... FROM [ACCOUNT] WHERE [CODE]
                ' LIKE @CODE AND [BRANCH_ID] = @BRANCH_ID".
                strSQL &= " WHERE " & Join(alsWhereParamArray.ToArray, " AND ")
            End If

            'Create a connection and generate the dataset
            Using scnACCOUNT As New SqlConnection(mdlDeclaration.g_strConnectionString)
                ' The connection is opened explicitly before Fill. Fill leaves an already open
                ' connection open, and the Using block closes and disposes it even when Fill
                ' throws.
                scnACCOUNT.Open()
                ' The command text already contains every placeholder, so the parameter names
                ' attached next must match those placeholders exactly.
                Using scmACCOUNT As New SqlCommand(strSQL, scnACCOUNT)
                    ' The caller's SqlParameter objects are attached so the placeholders written
                    ' above bind to their values. A SqlParameter can belong to only one parameter
                    ' collection, and disposing the command does not detach it. Callers therefore
                    ' need new SqlParameter instances for each call rather than ones used in an
                    ' earlier call.
                    scmACCOUNT.Parameters.AddRange(aspParams)

                    ' The adapter uses the command as its SelectCommand; only reading happens
                    ' here, so no insert, update or delete commands are set.
                    Using sdaACCOUNT As New SqlDataAdapter(scmACCOUNT)
                        ' The result is returned by assigning to the function name. A new dataset
                        ' is created on every call, so the result never holds rows from an earlier
                        ' query.
                        GetDataSetLike = New clsDsACCOUNT
                        ' Fill loads the rows into the dataset table named "ACCOUNT". With zero
                        ' matches that table is left empty, and the method still returns the
                        ' dataset rather than Nothing.
                        sdaACCOUNT.Fill(GetDataSetLike, "ACCOUNT")
                    End Using
                End Using
                ' On the success path the connection is closed here. On the exception path it is
                ' the disposal at End Using that closes it.
                scnACCOUNT.Close()
            End Using


        Catch thrException As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, ahead of the general handler below, so code
            ' aborting the thread still sees a ThreadAbortException rather than an
            ' ApplicationException.
            Throw
        Catch thrException As Exception
            ' Every other failure, whether connection, SQL syntax, unknown column, value
            ' conversion or the '@' check above, becomes an ApplicationException. Its message ends
            ' with the original message, and its InnerException holds the original.
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & _
                thrException.Message, thrException)
        End Try
    End Function

    ' Will create a dataset containing 0 or more rows of ACCOUNT  based on the aspParams array,
    ' sorted by strOrderBy.
    ' Supply fields in aspParams to select by. The parameter name is "@" followed by the fieldname.
    ' Uses "LIKE" logic for parameters with a string value
    ' Will throw ApplicationException for parameter names without a leading '@'

    Friend Shared Overloads Function GetDataSetLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsACCOUNT
        ' The filtering rules and exception wrapping are the same as in GetDataSetLike; the only
        ' difference is the ORDER BY appended after the WHERE clause. This Try also covers the
        ' parameter-name check, so that error reaches callers wrapped twice.
        Try
            'Build SELECT string with paramters based on aspParams
            Dim strSQL As String = _
                "SELECT " & _
                    "[RECNUM], " & _
                    "[COMPANY_ID], " & _
                    "[BRANCH_ID], " & _
                    "[ID], " & _
                    "[ACAREA_ID], " & _
                    "[ACGROUP_ID], " & _
                    "[CODE], " & _
                    "[DESC], " & _
                    "[DATE_CREATED], " & _
                    "[OPENING_BALANCE], " & _
                    "[CURRENT_BALANCE], " & _
                    "[CREDIT_RETURN], " & _
                    "[TYPE], " & _
                    "[GLCHART_ID], " & _
                    "[INTERNAL], " & _
                    "[BILLING_ACCOUNT], " & _
                    "[STREET_ADDRESS], " & _
                    "[STREET_SUBURB], " & _
                    "[STREET_STATE], " & _
                    "[STREET_POSTCODE], " & _
                    "[POSTAL_ADDRESS], " & _
                    "[POSTAL_SUBURB], " & _
                    "[POSTAL_STATE], " & _
                    "[POSTAL_POSTCODE], " & _
                    "[DEL_ADDRESS], " & _
                    "[DEL_SUBURB], " & _
                    "[DEL_STATE], " & _
                    "[DEL_POSTCODE], " & _
                    "[REFERENCE], " & _
                    "[CREDLIMIT_TYPE], " & _
                    "[CREDLIMIT_AMT], " & _
                    "[CREDLIMIT_DAYS], " & _
                    "[CREDLIMIT_STOP], " & _
                    "[TAX_EXEMPT_NUM], " & _
                    "[RETAIL_WSALE], " & _
                    "[SALES_AREA], " & _
                    "[DELIVERY_AMT], " & _
                    "[PRICE_CODE], " & _
                    "[ORDERNUM_REQ], " & _
                    "[BF_OR_OI], " & _
                    "[CASH_OR_ACCOUNT], " & _
                    "[RRP_DISPLAY], " & _
                    "[ACCOUNT_FEE], " & _
                    "[LAST_STATEMENT], " & _
                    "[MATRIX_COUNT], " & _
                    "[LEAD_TIME], " & _
                    "[CHEQUE_NAME], " & _
                    "[BANK_NAME], " & _
                    "[BANK_BRANCH], " & _
                    "[BANK_ACCOUNT], " & _
                    "[ACCOUNT_NUMBER], " & _
                    "[NUMBER_VEHICLES], " & _
                    "[COMMENTS], " & _
                    "[EFT], " & _
                    "[PRINTER_NUMBER], " & _
                    "[DRIVERS_LICENCE], " & _
                    "[LICENCE_EXPIRY], " & _
                    "[DATE_OF_BIRTH], " & _
                    "[FLOORPLAN_AMT], " & _
                    "[ABN], " & _
                    "[NOT_GST_REG], " & _
                    "[DEALER_LICENCE], " & _
                    "[INACTIVE], " & _
                    "[DISPLAY_NAME], " & _
                    "[PRICE_INC_GST], " & _
                    "[ORDER_NUM_QTY], " & _
                    "[GENDER], " & _
                    "[PRIVACY], " & _
                    "[USE_BACKORDER], " & _
                    "[CASH_PRINT_OPT], " & _
                    "[CODE2], " & _
                    "[ZERO_DATE], " & _
                    "[SALETYPE_ID], " & _
                    "[SOURCE], " & _
                    "[CUSTOMERSTATUS], " & _
                    "[AMOUNT1], " & _
                    "[AMOUNT2], " & _
                    "[AMOUNT3], " & _
                    "[PRINT_BPAY], " & _
                    "[BPAY_REFERENCE], " & _
                    "[BPAY_TYPE], " & _
                    "[LOYALCAM_ID], " & _
                    "[LOYALTY_MEMNUM], " & _
                    "[LOY_POINTS_ACCUM], " & _
                    "[LOY_QUAL_TO_REDEEM], " & _
                    "[DT_LASTUPDATED], " & _
                    "[LABOUR_PRICE_CODE], " & _
                    "[IS_COMPANY], " & _
                    "[PERMS_ALLOWED], " & _
                    "[STREET_COUNTRY], " & _
                    "[POSTAL_COUNTRY], " & _
                    "[DEL_COUNTRY], " & _
                    "[OSO_UID], " & _
                    "[OSO_PWD], " & _
                    "[OSO_WAU_Rec], " & _
                    "[OSO_Active], " & _
                    "[CO_EXT_ID], " & _
                    "[SERVER_ERROR], " & _
                    "[SYNC_TOKEN], " & _
                    "[SYNC_NEW_REC] " & _
                "FROM [ACCOUNT]"

            ' Append the Where clause
            Dim aspParam As SqlParameter
            ' Conditions are built exactly as in GetDataSetLike: one per parameter, in the order
            ' passed, and none when the array is empty.
            Dim alsWhereParamArray As New List(Of String)
            For Each aspParam In aspParams
                ' This throw is inside the Try, so it reaches callers wrapped in a second
                ' ApplicationException by the general handler below.
                If (Not aspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If

                ' For example, "@DISPLAY_NAME" with value "Smith%" gives "[DISPLAY_NAME] LIKE
                ' @DISPLAY_NAME". A non-string value such as DBNull falls through to "=".
                If (TypeOf (aspParam.Value) Is String) Then
                    alsWhereParamArray.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Non-string values compare with "=", e.g. "@INACTIVE" with a Boolean gives
                    ' "[INACTIVE] = @INACTIVE".
                    alsWhereParamArray.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam

            ' Add the Where clause to the SELECT string
            If (alsWhereParamArray.Count > 0) Then
                ' The WHERE clause has to come before ORDER BY in the statement, which is why the
                ' sort text is appended only after this step.
                strSQL &= " WHERE " & Join(alsWhereParamArray.ToArray, " AND ")
            End If

            ' strOrderBy is placed into the SQL text as given, not as a parameter, so it must be a
            ' valid ORDER BY list of column names. For example, "[CODE], [RECNUM] DESC" gives "...
            ' WHERE [BRANCH_ID] = @BRANCH_ID ORDER BY [CODE], [RECNUM] DESC". An empty string or
            ' Nothing leaves a bare "ORDER BY", which the server rejects and which reaches the
            ' caller as an ApplicationException.
            strSQL &= " ORDER BY " & strOrderBy

            'Create a connection and generate the dataset
            Using scnACCOUNT As New SqlConnection(mdlDeclaration.g_strConnectionString)
                ' The connection is opened here and closed by End Using on every path, including
                ' when the ORDER BY text fails on the server.
                scnACCOUNT.Open()
                Using scmACCOUNT As New SqlCommand(strSQL, scnACCOUNT)
                    ' The same single-collection rule as in GetDataSetLike applies: each
                    ' SqlParameter can be attached to only one command's collection.
                    scmACCOUNT.Parameters.AddRange(aspParams)

                    Using sdaACCOUNT As New SqlDataAdapter(scmACCOUNT)
                        ' A new dataset is created per call, and its "ACCOUNT" table receives the
                        ' rows in the order given by strOrderBy.
                        GetDataSetLikeSort = New clsDsACCOUNT
                        ' The rows keep the server's ORDER BY sequence in the dataset table. An
                        ' empty match still returns a dataset with an empty table.
                        sdaACCOUNT.Fill(GetDataSetLikeSort, "ACCOUNT")
                    End Using
                End Using
                ' Closes the connection on success; disposal handles it when an exception leaves
                ' the block.
                scnACCOUNT.Close()
            End Using


        Catch thrException As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, as in the other methods.
            Throw
        Catch thrException As Exception
            ' Wraps the failure with the original as InnerException. A bad ORDER BY or an unknown
            ' column name surfaces here.
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & _
                thrException.Message, thrException)
        End Try
    End Function

#End Region

#Region "Single Record Retrieval"

    ' Will return an clsDsACCOUNT dataset containing all ACCOUNT table data

    Friend Shared Overloads Function GetRecord() As clsDsACCOUNT
        ' Applies no filter, so the result holds every row in ACCOUNT rather than a single record.
        ' A call to GetRecord() with no arguments binds to this overload instead of the ParamArray
        ' one, because VB prefers the candidate that needs no ParamArray expansion.
        Try
            ' Columns are listed explicitly and in brackets. The brackets let reserved words such
            ' as DESC and TYPE be used as column names, and the explicit list fixes which columns
            ' reach the dataset. The same list is repeated in every method here, so a column added
            ' to or removed from the table has to be changed in each copy.
            Dim strSQL As String = _
                "SELECT " & _
                    "[RECNUM], " & _
                    "[COMPANY_ID], " & _
                    "[BRANCH_ID], " & _
                    "[ID], " & _
                    "[ACAREA_ID], " & _
                    "[ACGROUP_ID], " & _
                    "[CODE], " & _
                    "[DESC], " & _
                    "[DATE_CREATED], " & _
                    "[OPENING_BALANCE], " & _
                    "[CURRENT_BALANCE], " & _
                    "[CREDIT_RETURN], " & _
                    "[TYPE], " & _
                    "[GLCHART_ID], " & _
                    "[INTERNAL], " & _
                    "[BILLING_ACCOUNT], " & _
                    "[STREET_ADDRESS], " & _
                    "[STREET_SUBURB], " & _
                    "[STREET_STATE], " & _
                    "[STREET_POSTCODE], " & _
                    "[POSTAL_ADDRESS], " & _
                    "[POSTAL_SUBURB], " & _
                    "[POSTAL_STATE], " & _
                    "[POSTAL_POSTCODE], " & _
                    "[DEL_ADDRESS], " & _
                    "[DEL_SUBURB], " & _
                    "[DEL_STATE], " & _
                    "[DEL_POSTCODE], " & _
                    "[REFERENCE], " & _
                    "[CREDLIMIT_TYPE], " & _
                    "[CREDLIMIT_AMT], " & _
                    "[CREDLIMIT_DAYS], " & _
                    "[CREDLIMIT_STOP], " & _
                    "[TAX_EXEMPT_NUM], " & _
                    "[RETAIL_WSALE], " & _
                    "[SALES_AREA], " & _
                    "[DELIVERY_AMT], " & _
                    "[PRICE_CODE], " & _
                    "[ORDERNUM_REQ], " & _
                    "[BF_OR_OI], " & _
                    "[CASH_OR_ACCOUNT], " & _
                    "[RRP_DISPLAY], " & _
                    "[ACCOUNT_FEE], " & _
                    "[LAST_STATEMENT], " & _
                    "[MATRIX_COUNT], " & _
                    "[LEAD_TIME], " & _
                    "[CHEQUE_NAME], " & _
                    "[BANK_NAME], " & _
                    "[BANK_BRANCH], " & _
                    "[BANK_ACCOUNT], " & _
                    "[ACCOUNT_NUMBER], " & _
                    "[NUMBER_VEHICLES], " & _
                    "[COMMENTS], " & _
                    "[EFT], " & _
                    "[PRINTER_NUMBER], " & _
                    "[DRIVERS_LICENCE], " & _
                    "[LICENCE_EXPIRY], " & _
                    "[DATE_OF_BIRTH], " & _
                    "[FLOORPLAN_AMT], " & _
                    "[ABN], " & _
                    "[NOT_GST_REG], " & _
                    "[DEALER_LICENCE], " & _
                    "[INACTIVE], " & _
                    "[DISPLAY_NAME], " & _
                    "[PRICE_INC_GST], " & _
                    "[ORDER_NUM_QTY], " & _
                    "[GENDER], " & _
                    "[PRIVACY], " & _
                    "[USE_BACKORDER], " & _
                    "[CASH_PRINT_OPT], " & _
                    "[CODE2], " & _
                    "[ZERO_DATE], " & _
                    "[SALETYPE_ID], " & _
                    "[SOURCE], " & _
                    "[CUSTOMERSTATUS], " & _
                    "[AMOUNT1], " & _
                    "[AMOUNT2], " & _
                    "[AMOUNT3], " & _
                    "[PRINT_BPAY], " & _
                    "[BPAY_REFERENCE], " & _
                    "[BPAY_TYPE], " & _
                    "[LOYALCAM_ID], " & _
                    "[LOYALTY_MEMNUM], " & _
                    "[LOY_POINTS_ACCUM], " & _
                    "[LOY_QUAL_TO_REDEEM], " & _
                    "[DT_LASTUPDATED], " & _
                    "[LABOUR_PRICE_CODE], " & _
                    "[IS_COMPANY], " & _
                    "[PERMS_ALLOWED], " & _
                    "[STREET_COUNTRY], " & _
                    "[POSTAL_COUNTRY], " & _
                    "[DEL_COUNTRY], " & _
                    "[OSO_UID], " & _
                    "[OSO_PWD], " & _
                    "[OSO_WAU_Rec], " & _
                    "[OSO_Active], " & _
                    "[CO_EXT_ID], " & _
                    "[SERVER_ERROR], " & _
                    "[SYNC_TOKEN], " & _
                    "[SYNC_NEW_REC] " & _
                "FROM [ACCOUNT]"

            'Create a connection and generate the dataset
            Using scnACCOUNT As New SqlConnection(g_strConnectionString)
                ' Opens its own connection; the Using block guarantees it is closed and disposed
                ' even if Fill throws.
                scnACCOUNT.Open()
                ' There are no parameters to add here, because the statement has no placeholders.
                Using scmACCOUNT As New SqlCommand(strSQL, scnACCOUNT)
                    Using sdaACCOUNT As New SqlDataAdapter(scmACCOUNT)
                        ' A new dataset is created on every call, so the result never mixes rows
                        ' from earlier calls.
                        GetRecord = New clsDsACCOUNT
                        ' An empty ACCOUNT table gives a dataset whose "ACCOUNT" table has no
                        ' rows, not Nothing.
                        sdaACCOUNT.Fill(GetRecord, "ACCOUNT")
                    End Using
                End Using
                ' Closes the connection on the success path; on failure the End Using disposal
                ' closes it.
                scnACCOUNT.Close()
            End Using
        Catch thrException As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it is not turned into an ApplicationException.
            Throw
        Catch thrException As Exception
            ' Any other failure is wrapped, with the original exception kept as InnerException.
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & _
                thrException.Message, thrException)
        End Try
    End Function


    ' Will return an clsDsACCOUNT dataset containing ACCOUNT table
    ' data for a given table row identified by the supplied Params

    Friend Shared Overloads Function GetRecord(ParamArray aspParams() As SqlParameter) As clsDsACCOUNT
        ' Filters by exact equality only. Unlike the Like variants, a String value is compared
        ' with "=", so "AB%" matches only the literal text AB%. When the parameters do not
        ' identify a unique row, the dataset contains every matching row, and an empty array
        ' returns the whole table.
        Try
            'Build SELECT string with paramters based on aspParams
            Dim strSQL As String = _
                "SELECT " & _
                    "[RECNUM], " & _
                    "[COMPANY_ID], " & _
                    "[BRANCH_ID], " & _
                    "[ID], " & _
                    "[ACAREA_ID], " & _
                    "[ACGROUP_ID], " & _
                    "[CODE], " & _
                    "[DESC], " & _
                    "[DATE_CREATED], " & _
                    "[OPENING_BALANCE], " & _
                    "[CURRENT_BALANCE], " & _
                    "[CREDIT_RETURN], " & _
                    "[TYPE], " & _
                    "[GLCHART_ID], " & _
                    "[INTERNAL], " & _
                    "[BILLING_ACCOUNT], " & _
                    "[STREET_ADDRESS], " & _
                    "[STREET_SUBURB], " & _
                    "[STREET_STATE], " & _
                    "[STREET_POSTCODE], " & _
                    "[POSTAL_ADDRESS], " & _
                    "[POSTAL_SUBURB], " & _
                    "[POSTAL_STATE], " & _
                    "[POSTAL_POSTCODE], " & _
                    "[DEL_ADDRESS], " & _
                    "[DEL_SUBURB], " & _
                    "[DEL_STATE], " & _
                    "[DEL_POSTCODE], " & _
                    "[REFERENCE], " & _
                    "[CREDLIMIT_TYPE], " & _
                    "[CREDLIMIT_AMT], " & _
                    "[CREDLIMIT_DAYS], " & _
                    "[CREDLIMIT_STOP], " & _
                    "[TAX_EXEMPT_NUM], " & _
                    "[RETAIL_WSALE], " & _
                    "[SALES_AREA], " & _
                    "[DELIVERY_AMT], " & _
                    "[PRICE_CODE], " & _
                    "[ORDERNUM_REQ], " & _
                    "[BF_OR_OI], " & _
                    "[CASH_OR_ACCOUNT], " & _
                    "[RRP_DISPLAY], " & _
                    "[ACCOUNT_FEE], " & _
                    "[LAST_STATEMENT], " & _
                    "[MATRIX_COUNT], " & _
                    "[LEAD_TIME], " & _
                    "[CHEQUE_NAME], " & _
                    "[BANK_NAME], " & _
                    "[BANK_BRANCH], " & _
                    "[BANK_ACCOUNT], " & _
                    "[ACCOUNT_NUMBER], " & _
                    "[NUMBER_VEHICLES], " & _
                    "[COMMENTS], " & _
                    "[EFT], " & _
                    "[PRINTER_NUMBER], " & _
                    "[DRIVERS_LICENCE], " & _
                    "[LICENCE_EXPIRY], " & _
                    "[DATE_OF_BIRTH], " & _
                    "[FLOORPLAN_AMT], " & _
                    "[ABN], " & _
                    "[NOT_GST_REG], " & _
                    "[DEALER_LICENCE], " & _
                    "[INACTIVE], " & _
                    "[DISPLAY_NAME], " & _
                    "[PRICE_INC_GST], " & _
                    "[ORDER_NUM_QTY], " & _
                    "[GENDER], " & _
                    "[PRIVACY], " & _
                    "[USE_BACKORDER], " & _
                    "[CASH_PRINT_OPT], " & _
                    "[CODE2], " & _
                    "[ZERO_DATE], " & _
                    "[SALETYPE_ID], " & _
                    "[SOURCE], " & _
                    "[CUSTOMERSTATUS], " & _
                    "[AMOUNT1], " & _
                    "[AMOUNT2], " & _
                    "[AMOUNT3], " & _
                    "[PRINT_BPAY], " & _
                    "[BPAY_REFERENCE], " & _
                    "[BPAY_TYPE], " & _
                    "[LOYALCAM_ID], " & _
                    "[LOYALTY_MEMNUM], " & _
                    "[LOY_POINTS_ACCUM], " & _
                    "[LOY_QUAL_TO_REDEEM], " & _
                    "[DT_LASTUPDATED], " & _
                    "[LABOUR_PRICE_CODE], " & _
                    "[IS_COMPANY], " & _
                    "[PERMS_ALLOWED], " & _
                    "[STREET_COUNTRY], " & _
                    "[POSTAL_COUNTRY], " & _
                    "[DEL_COUNTRY], " & _
                    "[OSO_UID], " & _
                    "[OSO_PWD], " & _
                    "[OSO_WAU_Rec], " & _
                    "[OSO_Active], " & _
                    "[CO_EXT_ID], " & _
                    "[SERVER_ERROR], " & _
                    "[SYNC_TOKEN], " & _
                    "[SYNC_NEW_REC] " & _
                "FROM [ACCOUNT]"

            ' Append the Where clause
            Dim aspParam As SqlParameter
            ' Holds one equality condition per parameter, in the order passed.
            Dim alsWhereParamArray As New List(Of String)
            For Each aspParam In aspParams
                ' A name without '@' is rejected inside the Try, so it surfaces wrapped in a
                ' second ApplicationException.
                If (Not aspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Every parameter becomes "[NAME] = @NAME" whatever its value type. For example,
                ' "@RECNUM" with 42 gives "[RECNUM] = @RECNUM" and "@CODE" with "A1" gives "[CODE]
                ' = @CODE". A DBNull value matches no row under SQL Server's default ANSI_NULLS
                ' behaviour.
                alsWhereParamArray.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
            Next aspParam

            ' Add the Where clause to the SELECT string
            If (alsWhereParamArray.Count > 0) Then
                ' The conditions are joined with AND, so all of them must hold for a row to be
                ' returned. With no conditions the WHERE clause is left off entirely.
                strSQL &= " WHERE " & Join(alsWhereParamArray.ToArray, " AND ")
            End If

            'Create a connection and generate the dataset
            Using scnACCOUNT As New SqlConnection(g_strConnectionString)
                ' Opens its own connection, which End Using closes on every path.
                scnACCOUNT.Open()
                Using scmACCOUNT As New SqlCommand(strSQL, scnACCOUNT)
                    ' The placeholders in the WHERE text bind to these parameters by name. The
                    ' single-collection rule for SqlParameter applies as in the other methods.
                    scmACCOUNT.Parameters.AddRange(aspParams)

                    Using sdaACCOUNT As New SqlDataAdapter(scmACCOUNT)
                        ' The result is a new dataset on each call, assigned through the function
                        ' name.
                        GetRecord = New clsDsACCOUNT
                        ' Zero matching rows leaves the "ACCOUNT" table empty; the dataset itself
                        ' is still returned.
                        sdaACCOUNT.Fill(GetRecord, "ACCOUNT")
                    End Using
                End Using
                ' Closes the connection on success; disposal covers the exception path.
                scnACCOUNT.Close()
            End Using

        Catch thrException As System.Threading.ThreadAbortException
            ' A thread abort propagates unchanged.
            Throw
        Catch thrException As Exception
            ' Other failures become an ApplicationException with the original as InnerException.
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & _
                thrException.Message, thrException)
        End Try
    End Function

    ' Will return an clsDsACCOUNT dataset containing ACCOUNT table
    ' data for the rows identified by the supplied Params
    ' Uses "LIKE" logic for parameters with a string value

    Friend Overloads Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsACCOUNT
        ' Builds conditions the same way as GetDataSetLike: String values use LIKE, so callers add
        ' % or _ themselves, and all other values use "=". An empty parameter list returns every
        ' row.
        Try
            'Build SELECT string with paramters based on aspParams
            Dim strSQL As String = _
                "SELECT " & _
                    "[RECNUM], " & _
                    "[COMPANY_ID], " & _
                    "[BRANCH_ID], " & _
                    "[ID], " & _
                    "[ACAREA_ID], " & _
                    "[ACGROUP_ID], " & _
                    "[CODE], " & _
                    "[DESC], " & _
                    "[DATE_CREATED], " & _
                    "[OPENING_BALANCE], " & _
                    "[CURRENT_BALANCE], " & _
                    "[CREDIT_RETURN], " & _
                    "[TYPE], " & _
                    "[GLCHART_ID], " & _
                    "[INTERNAL], " & _
                    "[BILLING_ACCOUNT], " & _
                    "[STREET_ADDRESS], " & _
                    "[STREET_SUBURB], " & _
                    "[STREET_STATE], " & _
                    "[STREET_POSTCODE], " & _
                    "[POSTAL_ADDRESS], " & _
                    "[POSTAL_SUBURB], " & _
                    "[POSTAL_STATE], " & _
                    "[POSTAL_POSTCODE], " & _
                    "[DEL_ADDRESS], " & _
                    "[DEL_SUBURB], " & _
                    "[DEL_STATE], " & _
                    "[DEL_POSTCODE], " & _
                    "[REFERENCE], " & _
                    "[CREDLIMIT_TYPE], " & _
                    "[CREDLIMIT_AMT], " & _
                    "[CREDLIMIT_DAYS], " & _
                    "[CREDLIMIT_STOP], " & _
                    "[TAX_EXEMPT_NUM], " & _
                    "[RETAIL_WSALE], " & _
                    "[SALES_AREA], " & _
                    "[DELIVERY_AMT], " & _
                    "[PRICE_CODE], " & _
                    "[ORDERNUM_REQ], " & _
                    "[BF_OR_OI], " & _
                    "[CASH_OR_ACCOUNT], " & _
                    "[RRP_DISPLAY], " & _
                    "[ACCOUNT_FEE], " & _
                    "[LAST_STATEMENT], " & _
                    "[MATRIX_COUNT], " & _
                    "[LEAD_TIME], " & _
                    "[CHEQUE_NAME], " & _
                    "[BANK_NAME], " & _
                    "[BANK_BRANCH], " & _
                    "[BANK_ACCOUNT], " & _
                    "[ACCOUNT_NUMBER], " & _
                    "[NUMBER_VEHICLES], " & _
                    "[COMMENTS], " & _
                    "[EFT], " & _
                    "[PRINTER_NUMBER], " & _
                    "[DRIVERS_LICENCE], " & _
                    "[LICENCE_EXPIRY], " & _
                    "[DATE_OF_BIRTH], " & _
                    "[FLOORPLAN_AMT], " & _
                    "[ABN], " & _
                    "[NOT_GST_REG], " & _
                    "[DEALER_LICENCE], " & _
                    "[INACTIVE], " & _
                    "[DISPLAY_NAME], " & _
                    "[PRICE_INC_GST], " & _
                    "[ORDER_NUM_QTY], " & _
                    "[GENDER], " & _
                    "[PRIVACY], " & _
                    "[USE_BACKORDER], " & _
                    "[CASH_PRINT_OPT], " & _
                    "[CODE2], " & _
                    "[ZERO_DATE], " & _
                    "[SALETYPE_ID], " & _
                    "[SOURCE], " & _
                    "[CUSTOMERSTATUS], " & _
                    "[AMOUNT1], " & _
                    "[AMOUNT2], " & _
                    "[AMOUNT3], " & _
                    "[PRINT_BPAY], " & _
                    "[BPAY_REFERENCE], " & _
                    "[BPAY_TYPE], " & _
                    "[LOYALCAM_ID], " & _
                    "[LOYALTY_MEMNUM], " & _
                    "[LOY_POINTS_ACCUM], " & _
                    "[LOY_QUAL_TO_REDEEM], " & _
                    "[DT_LASTUPDATED], " & _
                    "[LABOUR_PRICE_CODE], " & _
                    "[IS_COMPANY], " & _
                    "[PERMS_ALLOWED], " & _
                    "[STREET_COUNTRY], " & _
                    "[POSTAL_COUNTRY], " & _
                    "[DEL_COUNTRY], " & _
                    "[OSO_UID], " & _
                    "[OSO_PWD], " & _
                    "[OSO_WAU_Rec], " & _
                    "[OSO_Active], " & _
                    "[CO_EXT_ID], " & _
                    "[SERVER_ERROR], " & _
                    "[SYNC_TOKEN], " & _
                    "[SYNC_NEW_REC] " & _
                "FROM [ACCOUNT]"

            ' Append the Where clause
            Dim aspParam As SqlParameter
            ' Holds one condition per parameter, in the order the parameters were passed.
            Dim alsWhereParamArray As New List(Of String)
            For Each aspParam In aspParams
                ' The throw here is caught by the general handler below and reaches the caller
                ' wrapped.
                If (Not aspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If

                ' Only the value's runtime type matters. An unset or DBNull value is not a String
                ' and so gets "=".
                If (TypeOf (aspParam.Value) Is String) Then
                    ' For example, "@CODE2" with value "X_" matches any two-character CODE2
                    ' starting with X, since _ is the single-character LIKE wildcard.
                    alsWhereParamArray.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Non-string values become equality tests, e.g. "@GLCHART_ID" with 7 gives
                    ' "[GLCHART_ID] = @GLCHART_ID".
                    alsWhereParamArray.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam

            ' Add the Where clause to the SELECT string
            If (alsWhereParamArray.Count > 0) Then
                ' AND joins the conditions, so every parameter must match for a row to be
                ' returned.
                strSQL &= " WHERE " & Join(alsWhereParamArray.ToArray, " AND ")
            End If

            'Create a connection and generate the dataset
            Using scnACCOUNT As New SqlConnection(g_strConnectionString)
                ' Opens a private connection that End Using closes and disposes on every path.
                scnACCOUNT.Open()
                Using scmACCOUNT As New SqlCommand(strSQL, scnACCOUNT)
                    ' The parameter names must match the placeholders written into the WHERE text;
                    ' each SqlParameter can belong to only one collection.
                    scmACCOUNT.Parameters.AddRange(aspParams)

                    Using sdaACCOUNT As New SqlDataAdapter(scmACCOUNT)
                        ' A new dataset is created per call, so results never accumulate across
                        ' calls.
                        GetRecordLike = New clsDsACCOUNT
                        ' Fills the "ACCOUNT" table; no match leaves it empty rather than
                        ' returning Nothing.
                        sdaACCOUNT.Fill(GetRecordLike, "ACCOUNT")
                    End Using
                End Using
                ' Closes the connection on success; the Using disposal covers failures.
                scnACCOUNT.Close()
            End Using

        Catch thrException As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch thrException As Exception
            ' Other failures are wrapped, with the original kept as InnerException.
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & _
                thrException.Message, thrException)
        End Try
    End Function

    ' Will return an clsDrACCOUNT datarow 
    ' containing the first row of ACCOUNT table data, or Nothing if the table is empty,
    ' using the supplied open connection

    Friend Shared Function GetDataRow(scConnection As SqlConnection) As clsDbACCOUNT.clsDrACCOUNT
        ' Sets the default result so that an empty table returns Nothing. A thrown exception never
        ' returns this value, because every exception is rethrown below.
        GetDataRow = Nothing
        Try
            ' Uses the same column list with no WHERE or ORDER BY. Without ORDER BY, SQL Server
            ' does not guarantee any row order, so the "first row" is simply whichever row the
            ' server returns first.
            Dim strSQL As String = _
                "SELECT " & _
                    "[RECNUM], " & _
                    "[COMPANY_ID], " & _
                    "[BRANCH_ID], " & _
                    "[ID], " & _
                    "[ACAREA_ID], " & _
                    "[ACGROUP_ID], " & _
                    "[CODE], " & _
                    "[DESC], " & _
                    "[DATE_CREATED], " & _
                    "[OPENING_BALANCE], " & _
                    "[CURRENT_BALANCE], " & _
                    "[CREDIT_RETURN], " & _
                    "[TYPE], " & _
                    "[GLCHART_ID], " & _
                    "[INTERNAL], " & _
                    "[BILLING_ACCOUNT], " & _
                    "[STREET_ADDRESS], " & _
                    "[STREET_SUBURB], " & _
                    "[STREET_STATE], " & _
                    "[STREET_POSTCODE], " & _
                    "[POSTAL_ADDRESS], " & _
                    "[POSTAL_SUBURB], " & _
                    "[POSTAL_STATE], " & _
                    "[POSTAL_POSTCODE], " & _
                    "[DEL_ADDRESS], " & _
                    "[DEL_SUBURB], " & _
                    "[DEL_STATE], " & _
                    "[DEL_POSTCODE], " & _
                    "[REFERENCE], " & _
                    "[CREDLIMIT_TYPE], " & _
                    "[CREDLIMIT_AMT], " & _
                    "[CREDLIMIT_DAYS], " & _
                    "[CREDLIMIT_STOP], " & _
                    "[TAX_EXEMPT_NUM], " & _
                    "[RETAIL_WSALE], " & _
                    "[SALES_AREA], " & _
                    "[DELIVERY_AMT], " & _
                    "[PRICE_CODE], " & _
                    "[ORDERNUM_REQ], " & _
                    "[BF_OR_OI], " & _
                    "[CASH_OR_ACCOUNT], " & _
                    "[RRP_DISPLAY], " & _
                    "[ACCOUNT_FEE], " & _
                    "[LAST_STATEMENT], " & _
                    "[MATRIX_COUNT], " & _
                    "[LEAD_TIME], " & _
                    "[CHEQUE_NAME], " & _
                    "[BANK_NAME], " & _
                    "[BANK_BRANCH], " & _
                    "[BANK_ACCOUNT], " & _
                    "[ACCOUNT_NUMBER], " & _
                    "[NUMBER_VEHICLES], " & _
                    "[COMMENTS], " & _
                    "[EFT], " & _
                    "[PRINTER_NUMBER], " & _
                    "[DRIVERS_LICENCE], " & _
                    "[LICENCE_EXPIRY], " & _
                    "[DATE_OF_BIRTH], " & _
                    "[FLOORPLAN_AMT], " & _
                    "[ABN], " & _
                    "[NOT_GST_REG], " & _
                    "[DEALER_LICENCE], " & _
                    "[INACTIVE], " & _
                    "[DISPLAY_NAME], " & _
                    "[PRICE_INC_GST], " & _
                    "[ORDER_NUM_QTY], " & _
                    "[GENDER], " & _
                    "[PRIVACY], " & _
                    "[USE_BACKORDER], " & _
                    "[CASH_PRINT_OPT], " & _
                    "[CODE2], " & _
                    "[ZERO_DATE], " & _
                    "[SALETYPE_ID], " & _
                    "[SOURCE], " & _
                    "[CUSTOMERSTATUS], " & _
                    "[AMOUNT1], " & _
                    "[AMOUNT2], " & _
                    "[AMOUNT3], " & _
                    "[PRINT_BPAY], " & _
                    "[BPAY_REFERENCE], " & _
                    "[BPAY_TYPE], " & _
                    "[LOYALCAM_ID], " & _
                    "[LOYALTY_MEMNUM], " & _
                    "[LOY_POINTS_ACCUM], " & _
                    "[LOY_QUAL_TO_REDEEM], " & _
                    "[DT_LASTUPDATED], " & _
                    "[LABOUR_PRICE_CODE], " & _
                    "[IS_COMPANY], " & _
                    "[PERMS_ALLOWED], " & _
                    "[STREET_COUNTRY], " & _
                    "[POSTAL_COUNTRY], " & _
                    "[DEL_COUNTRY], " & _
                    "[OSO_UID], " & _
                    "[OSO_PWD], " & _
                    "[OSO_WAU_Rec], " & _
                    "[OSO_Active], " & _
                    "[CO_EXT_ID], " & _
                    "[SERVER_ERROR], " & _
                    "[SYNC_TOKEN], " & _
                    "[SYNC_NEW_REC] " & _
                "FROM [ACCOUNT]"

            ' The command runs on the caller's connection, and this method neither opens, closes
            ' nor disposes it. SqlDataAdapter.Fill opens a closed connection itself and closes it
            ' again afterwards, while an already open connection is left open. A Nothing
            ' connection makes Fill fail, and that failure surfaces as an ApplicationException.
            Using scmACCOUNT As New SqlCommand(strSQL, scConnection)
                Using sdaACCOUNT As New SqlDataAdapter(scmACCOUNT)
                    ' Fills a typed clsDtACCOUNT table directly instead of a dataset. Every row of
                    ' ACCOUNT is loaded even though only the first is kept.
                    Using dtACCOUNT As New clsDtACCOUNT
                        ' No table name is given because the typed table itself is the target.
                        sdaACCOUNT.Fill(dtACCOUNT)
                        ' An empty result skips the assignment, leaving the Nothing set at the
                        ' start.
                        If (dtACCOUNT.Rows.Count > 0) Then
                            ' The cast expects the typed table to hold clsDrACCOUNT rows. If it
                            ' does not, an InvalidCastException is raised and wrapped by the
                            ' handler below.
                            GetDataRow = CType(dtACCOUNT.Rows(0), clsDrACCOUNT)
                        End If
                    End Using
                End Using
            End Using

        Catch thrException As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged.
            Throw
        Catch thrException As Exception
            ' Any other failure is wrapped, with the original kept as InnerException; the caller's
            ' connection is left in whatever state Fill left it.
            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & _
                thrException.Message, thrException)
        End Try
    End Function

#End Region


End Class
