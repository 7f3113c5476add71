' Reads rows of the ACCOUNT table into the typed containers clsDtACCOUNT and clsDsACCOUNT through
' a SqlDataAdapter, in overloads that differ in the filter, the ordering and the container
' returned. The filtered overloads turn each SqlParameter into a WHERE term: the column is the
' parameter name without its '@', and the terms are joined with AND. Those same parameter objects
' are then attached to the command, so the values travel as parameters rather than as text. The
' "Like" variants compare String values with LIKE and other values with =, the plain filtered
' variants always use =, and the "Sort" variants append a caller-supplied ORDER BY. Every method
' wraps its failures in an ApplicationException, except ThreadAbortException, which passes through
' unchanged.
Partial Friend NotInheritable Class clsDbACCOUNT
    ''' <summary>
    ''' Returns a clsDtACCOUNT filled straight from the adapter. A call with no parameters gives an
    ''' empty ParamArray, so no WHERE is added and the whole table is read.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtACCOUNT 'ACCOUNT 
        Try
            ' Holds one condition per parameter, in the order the parameters were passed. They are
            ' later joined with AND, so a row must meet every condition to be returned.
            Dim aslstOut As New List(Of String)
            ' The column list is written out in full here and repeated in each method of this
            ' class, so adding or renaming a column means editing every copy alike.
            Dim strSelect As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            For Each parArg As SqlClient.SqlParameter In aspParams
                ' The parameter name doubles as the column name, so it must start with '@' and,
                ' after that, match an ACCOUNT column. This exception is raised inside the Try, so
                ' the general Catch below wraps it once more and the caller sees this text after
                ' the method prefix.
                If Not parArg.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parArg.ParameterName)
                ' A String value selects LIKE, so the caller puts any wildcards in the value
                ' itself. A parameter "@CODE" with value "AB%" matches codes starting with AB, and
                ' a value with no wildcard characters acts much like an equality test. Any other
                ' type, DBNull included, gets "=", and with the default ANSI_NULLS setting that
                ' matches no NULL column.
                If TypeOf parArg.Value Is String Then
                    ' Trim strips '@' from both ends of the name, so "@CODE" yields the column
                    ' [CODE] while the placeholder on the right keeps "@CODE".
                    aslstOut.Add("[" & parArg.ParameterName.Trim("@"c) & "] LIKE " & parArg.ParameterName)
                Else
                    aslstOut.Add("[" & parArg.ParameterName.Trim("@"c) & "] = " & parArg.ParameterName)
                End If
            Next
            ' Two parameters @CODE = "A%" and @INACTIVE = False give "... FROM [ACCOUNT] WHERE
            ' [CODE] LIKE @CODE AND [INACTIVE] = @INACTIVE"; with none, the query stays
            ' unfiltered.
            If aslstOut.Count > 0 Then strSelect &= " WHERE " & Join(aslstOut.ToArray(), " AND ")
            Using sqlCmd As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The caller's own SqlParameter objects are added, and their names already match
                ' the placeholders built above. ADO.NET lets a parameter belong to only one
                ' collection, so passing the same objects again to a later call raises an error,
                ' which the Catch wraps.
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    Dim dtData As New clsDtACCOUNT
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' and it leaves an already open connection open. Opening and closing
                    ' scConnection therefore stays with the caller.
                    sdaAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Rethrown as is, so an aborting thread is not reported as a data error; a bare Throw
            ' also keeps the original stack trace.
            Throw 'unaltered
        Catch ex As Exception
            ' Any other failure becomes an ApplicationException that carries the table name and
            ' the original message, with the original kept as InnerException. That covers SQL
            ' errors, a bad column name and the name check above.
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataTableLike and also sorts the rows by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtACCOUNT 'ACCOUNT 
        Try
            Dim aslstOut As New List(Of String)
            Dim strSelect As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            ' Each parameter is checked and turned into a condition exactly as in
            ' GetDataTableLike: LIKE for String values, = for everything else.
            For Each parArg As SqlClient.SqlParameter In aspParams
                If Not parArg.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parArg.ParameterName)
                If TypeOf parArg.Value Is String Then
                    aslstOut.Add("[" & parArg.ParameterName.Trim("@"c) & "] LIKE " & parArg.ParameterName)
                Else
                    aslstOut.Add("[" & parArg.ParameterName.Trim("@"c) & "] = " & parArg.ParameterName)
                End If
            Next
            If aslstOut.Count > 0 Then strSelect &= " WHERE " & Join(aslstOut.ToArray(), " AND ")
            ' strOrderBy is appended exactly as written, after any WHERE clause, so it must be a
            ' valid ORDER BY list such as "[CODE] DESC, [RECNUM]". An empty string leaves a bare
            ' ORDER BY, which SQL Server rejects and the Catch wraps.
            strSelect &= " ORDER BY " & strOrderBy
            Using sqlCmd As New SqlClient.SqlCommand(strSelect, scConnection)
                ' These are the same parameter objects whose names became the WHERE placeholders,
                ' so each one binds to its own term.
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    Dim dtData As New clsDtACCOUNT
                    ' The rows arrive in the order set by the ORDER BY clause, and that is the
                    ' order they have in the returned table.
                    sdaAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'unaltered
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads every row of ACCOUNT, with no filter or ordering, into a new clsDsACCOUNT.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsACCOUNT 'ACCOUNT 
        Try
            Dim strSelect As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            Using sqlCmd As New SqlClient.SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    Dim dsData As New clsDsACCOUNT
                    ' Passing "ACCOUNT" makes Fill load the rows into the dataset's table of that
                    ' name rather than into a default "Table", so the typed ACCOUNT table holds
                    ' the rows.
                    sdaAdapter.Fill(dsData, "ACCOUNT")
                    Return dsData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'unaltered
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered counterpart of GetDataSetSort: the whole table, ordered by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection) As clsDsACCOUNT 'ACCOUNT 
        Try
            ' With no WHERE clause, ORDER BY follows FROM [ACCOUNT] directly, and strOrderBy is
            ' used exactly as given, as in the other Sort variants.
            Dim strSelect As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT] ORDER BY " & strOrderBy
            Using sqlCmd As New SqlClient.SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    Dim dsData As New clsDsACCOUNT
                    ' Loaded into the ACCOUNT table of the dataset, keeping the row order that the
                    ' query returned.
                    sdaAdapter.Fill(dsData, "ACCOUNT")
                    Return dsData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'unaltered
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filtered DataSet overload in which every parameter is an exact match, whatever the type of
    ''' its value.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsACCOUNT 'ACCOUNT 
        Try
            Dim aslstOut As New List(Of String)
            Dim strSelect As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            For Each parArg As SqlClient.SqlParameter In aspParams
                ' The same '@' rule as in the Like variants, and a failure here is wrapped again
                ' by the Catch below.
                If Not parArg.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parArg.ParameterName)
                ' Unlike the Like variants, this always uses "=", so a String value such as "A%"
                ' matches only a column that literally holds "A%", not codes starting with A.
                aslstOut.Add("[" & parArg.ParameterName.Trim("@"c) & "] = " & parArg.ParameterName)
            Next
            ' With no parameters there is no WHERE clause, and the result is the same as the
            ' unfiltered GetDataSet.
            If aslstOut.Count > 0 Then strSelect &= " WHERE " & Join(aslstOut.ToArray(), " AND ")
            Using sqlCmd As New SqlClient.SqlCommand(strSelect, scConnection)
                ' Only parameters that passed the name check reach the command, because the loop
                ' throws on the first bad name.
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    Dim dsData As New clsDsACCOUNT
                    sdaAdapter.Fill(dsData, "ACCOUNT")
                    Return dsData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'unaltered
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match filter plus ordering: it combines the "=" terms of the filtered GetDataSet with
    ''' the ORDER BY of GetDataSetSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsACCOUNT 'ACCOUNT 
        Try
            Dim aslstOut As New List(Of String)
            Dim strSelect As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            For Each parArg As SqlClient.SqlParameter In aspParams
                If Not parArg.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parArg.ParameterName)
                ' Every condition uses "=", as in the filtered GetDataSet, so String values are
                ' never treated as patterns.
                aslstOut.Add("[" & parArg.ParameterName.Trim("@"c) & "] = " & parArg.ParameterName)
            Next
            If aslstOut.Count > 0 Then strSelect &= " WHERE " & Join(aslstOut.ToArray(), " AND ")
            ' ORDER BY goes after the WHERE clause when there is one, and directly after FROM
            ' [ACCOUNT] when there are no parameters.
            strSelect &= " ORDER BY " & strOrderBy
            Using sqlCmd As New SqlClient.SqlCommand(strSelect, scConnection)
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    Dim dsData As New clsDsACCOUNT
                    ' The sorted, filtered rows fill the dataset's ACCOUNT table.
                    sdaAdapter.Fill(dsData, "ACCOUNT")
                    Return dsData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'unaltered
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLike. It has the same LIKE-or-= rule per parameter and
    ''' returns the rows in a clsDsACCOUNT instead of a bare table.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsACCOUNT 'ACCOUNT 
        Try
            Dim aslstOut As New List(Of String)
            Dim strSelect As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            For Each parArg As SqlClient.SqlParameter In aspParams
                If Not parArg.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parArg.ParameterName)
                ' As in GetDataTableLike, the type of the value decides: a String compares with
                ' LIKE against any wildcards the caller supplied, and any other value compares
                ' with =.
                If TypeOf parArg.Value Is String Then
                    aslstOut.Add("[" & parArg.ParameterName.Trim("@"c) & "] LIKE " & parArg.ParameterName)
                Else
                    aslstOut.Add("[" & parArg.ParameterName.Trim("@"c) & "] = " & parArg.ParameterName)
                End If
            Next
            ' The conditions are joined with AND in the order of the parameters, and no parameters
            ' means the whole table.
            If aslstOut.Count > 0 Then strSelect &= " WHERE " & Join(aslstOut.ToArray(), " AND ")
            Using sqlCmd As New SqlClient.SqlCommand(strSelect, scConnection)
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    Dim dsData As New clsDsACCOUNT
                    ' Fill maps the result to the dataset's table named "ACCOUNT", as the other
                    ' dataset overloads do.
                    sdaAdapter.Fill(dsData, "ACCOUNT")
                    Return dsData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'unaltered
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
    End Function

End Class
