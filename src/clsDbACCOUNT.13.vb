' Reads rows of the ACCOUNT table into the typed table clsDtACCOUNT through SqlClient, on a
' connection and optional transaction supplied by the caller. Every method selects the same fixed
' column list. The methods differ in four ways: whether they add a WHERE clause built from
' SqlParameter objects, whether string parameters match with LIKE or with =, whether an ORDER BY
' is appended, and whether one row or the whole table comes back. Filter columns are taken from
' the parameter names with the '@' trimmed, and the values reach the server as command parameters
' rather than as SQL text. Any failure other than a thread abort is rethrown as an
' ApplicationException that carries the original as its inner exception.
Partial Friend NotInheritable Class clsDbACCOUNT

#Region " Public Static Functions "

#Region " GetDataRowLike "

    ''' <summary>
    ''' Returns the first row matching all given parameters, or Nothing when no row matches. String
    ''' values are matched with LIKE, so the caller puts any % or _ wildcards in the value itself.
    ''' With no parameters there is no WHERE clause, and the result is simply the first row the
    ''' server returns from the whole table.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDrACCOUNT
        ' Stays Nothing unless Fill brings back at least one row.
        Dim drTable As clsDrACCOUNT = Nothing

        Try
            Dim strSQL As String
            Dim par As SqlClient.SqlParameter
            ' Collects one condition per parameter, in the order the parameters were passed; they
            ' are later joined with AND.
            Dim aryWhere As New System.Collections.Generic.List(Of String)
            ' The data adapter maps these result columns onto the columns of clsDtACCOUNT by name.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            For Each par In aspParams
                ' Every parameter is checked before any SQL runs. A single badly named parameter
                ' stops the whole query, and the caller receives the wrapped error from the Catch
                ' below.
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' Only a value whose runtime type is String gets LIKE. A parameter holding an
                ' Integer, a Boolean, Nothing or DBNull is not a String, so it gets the = form
                ' instead. For example, @CODE = "AB%" becomes [CODE] LIKE @CODE, while @INACTIVE =
                ' True becomes [INACTIVE] = @INACTIVE.
                If TypeOf par.Value Is String Then
                    ' Trim strips '@' from both ends of the name, so "@CODE" yields the column
                    ' [CODE]. The parameter name itself stays in the SQL as the placeholder.
                    aryWhere.Add("[" & par.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & par.ParameterName)
                Else
                    aryWhere.Add("[" & par.ParameterName.Trim(New Char() {"@"c}) & "] = " & par.ParameterName)
                End If
            Next
            ' With two parameters @CODE and @BRANCH_ID, the text appended is " WHERE [CODE] LIKE
            ' @CODE AND [BRANCH_ID] = @BRANCH_ID".
            If (aryWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(aryWhere.ToArray(), " AND ")
            End If
            Using cmdSQL As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The same parameter objects that produced the WHERE text are attached here, so
                ' each placeholder in the SQL has a matching parameter.
                cmdSQL.Parameters.AddRange(aspParams)
                Using daSQL As New SqlClient.SqlDataAdapter(cmdSQL)
                    Using dtTable As New clsDtACCOUNT
                        ' Fill opens the connection itself if it is closed and closes it again
                        ' afterwards; an already open connection is left open.
                        daSQL.Fill(dtTable)
                        If (dtTable.Rows.Count > 0) Then
                            ' Only the first row is kept. There is no ORDER BY, so when several
                            ' rows match, the row returned is whichever one the server sends
                            ' first.
                            drTable = CType(dtTable.Rows(0), clsDrACCOUNT)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not disguised as an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' Wraps every other failure, including the name check above, and keeps the original as
            ' the inner exception.
            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
        Return drTable
    End Function

#End Region

#Region " GetDataTable "

    ''' <summary>
    ''' Returns every row of the table with no filter and no ordering. The caller receives a new
    ''' clsDtACCOUNT and becomes responsible for it.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction) _
            As clsDtACCOUNT
        Dim dtTable As clsDtACCOUNT

        Try
            ' If a transaction is open on the connection, stTransaction must be that transaction;
            ' otherwise pass Nothing.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            Using cmdSQL As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSQL As New SqlClient.SqlDataAdapter(cmdSQL)
                    dtTable = New clsDtACCOUNT
                    ' An empty table yields an empty clsDtACCOUNT, not Nothing.
                    daSQL.Fill(dtTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
        ' Reached only when Fill succeeded, because every failure leaves through the Catch blocks.
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns every row, sorted by strOrderBy. The sort text is checked before use because it is
    ''' placed straight into the SQL and cannot be sent as a parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction) _
            As clsDtACCOUNT
        Dim dtTable As clsDtACCOUNT

        Try
            ' Only a list of column names separated by commas, each optionally followed by ASC
            ' or DESC, is allowed, and there must be at least one column. Parentheses, quotes,
            ' semicolons, dashes and other words are rejected, so function calls cannot be used
            ' in the sort. An empty string fails this test. Nothing throws here and is then
            ' wrapped below.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)* *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' Raised inside the Try, so callers see it wrapped in a second
                ' ApplicationException by the general Catch.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The checked text is appended unchanged. For example, "CODE DESC, [BRANCH_ID]" gives
            ' ORDER BY CODE DESC, [BRANCH_ID], and a dotted name such as "ACCOUNT.CODE" is also
            ' accepted.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT] ORDER BY " & strOrderBy
            Using cmdSQL As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSQL As New SqlClient.SqlDataAdapter(cmdSQL)
                    dtTable = New clsDtACCOUNT
                    daSQL.Fill(dtTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns all rows that equal every parameter value. Unlike GetDataTableLike, string values
    ''' are compared with =, so % in a value is matched literally. With no parameters, it returns
    ''' the whole table, just as the overload without parameters does.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtACCOUNT
        Dim dtTable As clsDtACCOUNT

        Try
            Dim strSQL As String
            Dim par As SqlClient.SqlParameter
            Dim aryWhere As New System.Collections.Generic.List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' Equality is used for every value type. For example, @ACGROUP_ID = 5 becomes
                ' [ACGROUP_ID] = @ACGROUP_ID.
                aryWhere.Add("[" & par.ParameterName.Trim(New Char() {"@"c}) & "] = " & par.ParameterName)
            Next
            If (aryWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(aryWhere.ToArray(), " AND ")
            End If
            ' The command runs in the caller's transaction, so rows written earlier in that
            ' transaction but not yet committed are visible to this query.
            Using cmdSQL As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSQL.Parameters.AddRange(aspParams)
                Using daSQL As New SqlClient.SqlDataAdapter(cmdSQL)
                    dtTable = New clsDtACCOUNT
                    daSQL.Fill(dtTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
        Return dtTable
    End Function

    ''' <summary>
    ''' Combines the equality filter of the GetDataTable overload with the checked sort of the other
    ''' GetDataTableSort overload. It returns the matching rows in the requested order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtACCOUNT
        Dim dtTable As clsDtACCOUNT

        Try
            Dim strSQL As String
            Dim par As SqlClient.SqlParameter
            Dim aryWhere As New System.Collections.Generic.List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                aryWhere.Add("[" & par.ParameterName.Trim(New Char() {"@"c}) & "] = " & par.ParameterName)
            Next
            If (aryWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(aryWhere.ToArray(), " AND ")
            End If
            ' The sort is checked only after every parameter name has passed, so a bad parameter
            ' name is reported ahead of a bad sort expression.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)* *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' ORDER BY is appended after the WHERE clause has been built, because SQL requires it
            ' to follow WHERE. For example, @COMPANY_ID with "CODE" gives ... WHERE [COMPANY_ID] =
            ' @COMPANY_ID ORDER BY CODE.
            strSQL &= " ORDER BY " & strOrderBy
            Using cmdSQL As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSQL.Parameters.AddRange(aspParams)
                Using daSQL As New SqlClient.SqlDataAdapter(cmdSQL)
                    dtTable = New clsDtACCOUNT
                    daSQL.Fill(dtTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
        Return dtTable
    End Function

#End Region

#Region " GetDataTableLike "

    ''' <summary>
    ''' Returns every row matching all parameters, using LIKE for string values and = for the rest,
    ''' as GetDataRowLike does. All matches are kept rather than just the first one.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtACCOUNT
        Dim dtTable As clsDtACCOUNT

        Try
            Dim strSQL As String
            Dim par As SqlClient.SqlParameter
            Dim aryWhere As New System.Collections.Generic.List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' For example, @DESC = "%smith%" matches any description containing that text,
                ' while @TYPE = 2 must equal 2 exactly.
                If TypeOf par.Value Is String Then
                    aryWhere.Add("[" & par.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & par.ParameterName)
                Else
                    aryWhere.Add("[" & par.ParameterName.Trim(New Char() {"@"c}) & "] = " & par.ParameterName)
                End If
            Next
            If (aryWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(aryWhere.ToArray(), " AND ")
            End If
            Using cmdSQL As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSQL.Parameters.AddRange(aspParams)
                Using daSQL As New SqlClient.SqlDataAdapter(cmdSQL)
                    dtTable = New clsDtACCOUNT
                    daSQL.Fill(dtTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try
        ' When nothing matches, the caller receives an empty table rather than Nothing, unlike
        ' GetDataRowLike.
        Return dtTable
    End Function

#End Region

#End Region

End Class
