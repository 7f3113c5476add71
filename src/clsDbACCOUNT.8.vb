' Reads rows of the ACCOUNT table through SqlClient and returns them as clsDtACCOUNT or
' clsDsACCOUNT objects, with every column named explicitly in one fixed order. Each method builds
' its SQL text in three stages: a full SELECT, then an optional WHERE made from the caller's
' SqlParameter objects, then, in the Sort variants, an ORDER BY taken verbatim from the caller.
' The Like variants compare string-valued parameters with LIKE and all others with =, while the
' GetDataSet variants use = for every parameter. Every method opens its own connection from
' g_strConnectionString and fills the result through a SqlDataAdapter. Every failure except a
' thread abort comes back as an ApplicationException that wraps the original.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbACCOUNT
#Region " GetDataTableLike Methods "

    ''' <summary>
    ''' Get the table contents where the given parameters like the data (strict example - make this one LIKE)
    ''' </summary>
    ''' <remarks>Returns an empty data set if nothing matches</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtACCOUNT
        ' The Try covers both building the SQL and the database work, so a rejected parameter name
        ' and a connection or query error all surface through the same Catch at the end.
        Try
            'Default WHERE clause to none.
            Dim strWhereClause As String
            ' Holds one condition per parameter, in the order given. The parameter name doubles as
            ' the column name, so filtering on CODE needs a parameter named "@CODE".
            Dim liWhereClauseFields As New System.Collections.Generic.List(Of String)
            'Provide default SQL without WHERE or ORDER BY clauses applied.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'Loop through all parameters, and construct the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                ' The ApplicationException raised here is inside the Try, so the general Catch
                ' wraps it again. For a parameter named "CODE" the caller sees
                ' "clsDbACCOUNT.GetDataTable: Error retrieving data from table "ACCOUNT":
                ' Parameter name missing leading '@'. Parameter: CODE".
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                'Exmple code NAME LIKE @NAME vs NAME = @NAME 
                If TypeOf spParam.Value Is String Then
                    ' Trim strips every '@' from both ends, so "@CODE" gives the column [CODE]. No
                    ' wildcards are added: a value of "AB%" matches codes starting with AB, while
                    ' "AB" alone matches only that exact text. The right-hand side keeps the '@'
                    ' name so it binds to the parameter object added to the command below.
                    liWhereClauseFields.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Any value that is not a String takes this branch, including numbers, dates,
                    ' Booleans, DBNull and Nothing. For example, an Integer 5 named "@RECNUM"
                    ' gives "[RECNUM] = @RECNUM".
                    liWhereClauseFields.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Zero conditions occur only when no parameters were passed, and then the whole table
            ' is read.
            If liWhereClauseFields.Count > 0 Then
                'Apply the WHERE clause.
                strWhereClause = String.Join(" AND ", liWhereClauseFields.ToArray)
                ' Example: "@CODE" = "AB%" and "@INACTIVE" = False append " WHERE [CODE] LIKE
                ' @CODE AND [INACTIVE] = @INACTIVE" after FROM [ACCOUNT].
                strSQL &= " WHERE " & strWhereClause
            End If


            'NO ORDER BY CLAUSE
            Using cnSQL As New SqlConnection(g_strConnectionString)
                ' The connection is opened before Fill. A SqlDataAdapter leaves an already-open
                ' connection open, so closing it falls to the explicit Close and the Using block.
                cnSQL.Open()
                Using cmCommand As New SqlCommand(strSQL, cnSQL)
                    ' The caller's own SqlParameter objects go onto this command and supply values
                    ' for the @ names in the WHERE text. The text and the collection stay in step
                    ' because both come from the same array.
                    cmCommand.Parameters.AddRange(aspParams)
                    Using adData As New SqlDataAdapter(cmCommand)
                        'Create and fill the DataTable.
                        GetDataTableLike = New clsDtACCOUNT
                        ' Assigning to the function name sets the return value. The table is
                        ' created just before Fill, so a query that returns no rows still yields
                        ' an empty table, not Nothing.
                        adData.Fill(GetDataTableLike)
                    End Using
                End Using
                ' Close runs only on the success path; on an exception the Using block still
                ' disposes and closes the connection.
                cnSQL.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Caught ahead of the general handler so that a thread abort propagates unwrapped
            ' instead of becoming an ApplicationException.
            Throw
        Catch Ex As System.Exception
            ' The original exception is kept as InnerException, so SqlException details such as
            ' the server error number stay reachable while the message adds the table name.
            Throw New System.ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Get the table contents where the given parameters like the data, ordered by the specified field.
    ''' </summary>
    ''' <remarks>Returns an empty data set if nothing matches</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtACCOUNT
        ' Builds the same WHERE as GetDataTableLike, then appends strOrderBy as an ORDER BY after
        ' it, the order SQL requires.
        Try
            'Default WHERE and ORDER BY clauses to none.
            Dim strWhereClause As String
            Dim strOrderClause As String
            Dim liWhereClauseFields As New System.Collections.Generic.List(Of String)
            'Provide default SQL without WHERE or ORDER BY clauses applied.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'Loop through all parameters, and construct the WHERE and ORDER BY clauses.
            For Each spParam As SqlParameter In aspParams
                ' As in GetDataTableLike, a name without '@' ends the call here and is wrapped
                ' again by the general Catch.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                'Exmple code NAME LIKE @NAME vs NAME = @NAME 
                If TypeOf spParam.Value Is String Then
                    ' Example: "@DISPLAY_NAME" = "%SMI%" gives "[DISPLAY_NAME] LIKE
                    ' @DISPLAY_NAME", which matches any display name containing SMI.
                    liWhereClauseFields.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    liWhereClauseFields.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            'WHERE
            If liWhereClauseFields.Count > 0 Then
                'Apply the WHERE clause.
                strWhereClause = String.Join(" AND ", liWhereClauseFields.ToArray)
                ' The WHERE must be in place before the ORDER BY appended next.
                strSQL &= " WHERE " & strWhereClause
            End If
            'Apply the ORDER BY clause, ordering by the supplied value
            strOrderClause = strOrderBy
            ' strOrderBy is pasted in verbatim and must be valid ORDER BY text. "[CODE] DESC"
            ' yields "... ORDER BY [CODE] DESC". An empty string or Nothing leaves a bare ORDER
            ' BY, which the server rejects and which comes back wrapped in an
            ' ApplicationException.
            strSQL &= " ORDER BY " & strOrderClause
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmCommand As New SqlCommand(strSQL, cnSQL)
                    ' Parameters are attached only after the SQL text is final, one for each
                    ' condition in the WHERE.
                    cmCommand.Parameters.AddRange(aspParams)
                    Using adData As New SqlDataAdapter(cmCommand)
                        'Create and fill the DataTable.
                        GetDataTableLikeSort = New clsDtACCOUNT
                        ' Rows arrive in the server's ORDER BY sequence, so the table's row order
                        ' follows strOrderBy.
                        adData.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            ' As in the unsorted method, the server's error travels as the InnerException.
            Throw New System.ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & Ex.Message, Ex)
        End Try
    End Function

#End Region

#Region " GetDataSet Methods "

    ''' <summary>
    ''' Get the complete contents of the table.
    ''' </summary>
    ''' <remarks>Returns an empty data set if nothing matches</remarks>
    Friend Shared Function GetDataSet() As clsDsACCOUNT
        ' Reads the whole table with no WHERE or ORDER BY. A call with no arguments binds to this
        ' overload, not the ParamArray GetDataSet, because VB prefers a candidate that applies
        ' without expanding a ParamArray.
        Try
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmCommand As New SqlCommand(strSQL, cnSQL)
                    Using adData As New SqlDataAdapter(cmCommand)
                        'Create and fill the DataSet.
                        GetDataSet = New clsDsACCOUNT
                        ' Rows go into the set's table named "ACCOUNT". The adapter creates a
                        ' table of that name if the set has none; without the name, it would use
                        ' its default table name "Table".
                        adData.Fill(GetDataSet, "ACCOUNT")
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            Throw New System.ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Get the complete contents of the table, sorted by the specified field.
    ''' </summary>
    ''' <remarks>Returns an empty data set if nothing matches</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsACCOUNT
        Try
            ' The ORDER BY is joined directly onto the constant SELECT, so strOrderBy must be a
            ' valid ordering such as "[DESC], [CODE]". With no ordering text, the statement ends
            ' in a bare ORDER BY and fails at the server.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT] ORDER BY " & strOrderBy
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmCommand As New SqlCommand(strSQL, cnSQL)
                    Using adData As New SqlDataAdapter(cmCommand)
                        'Create and fill the DataSet.
                        GetDataSetSort = New clsDsACCOUNT
                        ' Fills the same named table as GetDataSet, with rows in the requested
                        ' order.
                        adData.Fill(GetDataSetSort, "ACCOUNT")
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            Throw New System.ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Get the table contents where the given parameters equal the data.
    ''' </summary>
    ''' <remarks>Returns an empty data set if nothing matches</remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsACCOUNT
        ' Equality-only counterpart of GetDataTableLike: every parameter, string or not, becomes
        ' "[COL] = @COL", and the result is a clsDsACCOUNT.
        Try
            'Default WHERE clause to none.
            Dim strWhereClause As String
            Dim liWhereClauseFields As New System.Collections.Generic.List(Of String)

            'Provide default SQL without WHERE or ORDER BY clauses applied.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'Loop through all parameters, and construct the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: "@CODE" = "AB%" here matches only a CODE stored literally as "AB%",
                ' since = does no wildcard matching.
                liWhereClauseFields.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' Each parameter either adds a condition or throws, so the count is zero only for an
            ' empty parameter array.
            If liWhereClauseFields.Count > 0 Then
                'Apply the WHERE clause.
                strWhereClause = String.Join(" AND ", liWhereClauseFields.ToArray)
                strSQL &= " WHERE " & strWhereClause
            End If

            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmCommand As New SqlCommand(strSQL, cnSQL)
                    ' The ParamArray hands over the caller's objects directly, so the same
                    ' parameters both shape the WHERE text and supply its values.
                    cmCommand.Parameters.AddRange(aspParams)
                    Using adData As New SqlDataAdapter(cmCommand)
                        'Create and fill the DataSet.
                        GetDataSet = New clsDsACCOUNT
                        adData.Fill(GetDataSet, "ACCOUNT")
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            Throw New System.ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & Ex.Message, Ex)
        End Try
    End Function


    ''' <summary>
    ''' Get the table contents where the given parameters equal the data, ordered by the specified field.
    ''' </summary>
    ''' <remarks>Returns an empty data set if nothing matches</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsACCOUNT
        ' Combines the equality WHERE of GetDataSet with a caller-supplied ORDER BY, appended in
        ' that order.
        Try
            'Default WHERE and ORDER BY clauses to none.
            Dim strWhereClause As String
            Dim strOrderClause As String
            Dim liWhereClauseFields As New System.Collections.Generic.List(Of String)

            'Provide default SQL without WHERE or ORDER BY clauses applied.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'Loop through all parameters, and construct the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: "@BRANCH_ID" = 3 and "@INACTIVE" = False, with strOrderBy "[CODE]",
                ' give "... WHERE [BRANCH_ID] = @BRANCH_ID AND [INACTIVE] = @INACTIVE ORDER BY
                ' [CODE]".
                liWhereClauseFields.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            If liWhereClauseFields.Count > 0 Then
                'Apply the WHERE clause.
                strWhereClause = String.Join(" AND ", liWhereClauseFields.ToArray)
                strSQL &= " WHERE " & strWhereClause
            End If

            'Apply the ORDER BY clause, ordering by the supplied value
            strOrderClause = strOrderBy
            ' The ORDER BY is always appended, so this overload cannot run without an ordering
            ' expression.
            strSQL &= " ORDER BY " & strOrderClause
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmCommand As New SqlCommand(strSQL, cnSQL)
                    cmCommand.Parameters.AddRange(aspParams)
                    Using adData As New SqlDataAdapter(cmCommand)
                        'Create and fill the DataSet.
                        GetDataSetSort = New clsDsACCOUNT
                        adData.Fill(GetDataSetSort, "ACCOUNT")
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            ' The original exception stays as InnerException; callers who need the SQL error
            ' number or text must read it there.
            Throw New System.ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & Ex.Message, Ex)
        End Try
    End Function
#End Region

End Class
