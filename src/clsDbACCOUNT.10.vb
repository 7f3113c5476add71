' Loads rows of the ACCOUNT table into the typed clsDtACCOUNT table, or returns one clsDrACCOUNT
' row, and every query reads the same fixed list of columns. The filter methods turn each
' SqlParameter into a WHERE clause on the column named by the parameter without its '@'. They join
' these clauses with AND, so filter values reach SQL only as parameters. The sort methods accept
' caller text for ORDER BY only after substring checks and IsPlainOrderBy confirm it is a list of
' names, each with an optional ASC or DESC. The caller supplies the connection, and any failure
' except a thread abort comes back as an ApplicationException that keeps the original as its inner
' exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbACCOUNT

#Region " Select "

    ''' <summary>
    '''     Selects a single record from the database.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to the database.</param>
    ''' <param name="aspParams">The array of SqlParameter objects used to filter the query.</param>
    ''' <returns>A clsDrACCOUNT object or NULL if there are no records.</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrACCOUNT
        ' Stays Nothing when the query returns no rows, so a caller can tell "not found" apart
        ' from an error, because errors throw instead.
        Dim drACCOUNT As clsDrACCOUNT = Nothing

        Try
            Dim strSql As String
            Dim strWhere As New List(Of String)

            ' This column list is repeated word for word in every query here, so adding or
            ' removing a column means changing every copy to keep all methods returning the same
            ' shape.
            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            ' With no parameters the loop adds nothing and no WHERE is appended, so the whole
            ' table is read and the result is simply the first row the server returns.
            For Each spParam In aspParams
                ' This check sits inside the Try, so a bad name surfaces as the generic "Error
                ' retrieving data" ApplicationException, with this specific exception as its inner
                ' exception and its message copied into the outer message.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The parameter name doubles as the column name: Trim removes '@' from both ends,
                ' so "@CODE" becomes "[CODE] = @CODE". A name that matches no column makes the
                ' server reject the query, and two parameters with the same name give duplicate
                ' declarations, which the server also rejects.
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Clauses are joined with AND, so parameters @COMPANY_ID and @CODE give "WHERE
            ' [COMPANY_ID] = @COMPANY_ID AND [CODE] = @CODE", and a row must match both.
            If strWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The caller's SqlParameter objects are attached here, which binds the values
                ' named in the WHERE text. A SqlParameter already held by another command's
                ' collection is refused, so each call needs parameter objects that are not in use
                ' elsewhere.
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtACCOUNT()
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards, but leaves an already open connection open, so callers may
                        ' pass either.
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' With no ORDER BY the server decides which of several matching rows
                            ' comes first, so this gives a predictable single record only when the
                            ' filters identify one row.
                            drACCOUNT = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Caught ahead of the general handler and rethrown unchanged, so a thread abort is not
            ' wrapped as a data error.
            Throw
        Catch ex As Exception
            ' Every other failure, including SQL errors and the parameter-name check above, is
            ' wrapped with the table name in the message and the original kept as InnerException.
            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try

        Return drACCOUNT
    End Function

    ''' <summary>
    '''     Selects a single record from the database.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to the database.</param>
    ''' <param name="aspParams">The array of SqlParameter objects used to filter the query.</param>
    ''' <returns>A clsDrACCOUNT object or NULL if there are no records.</returns>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrACCOUNT
        ' Follows the same flow as GetDataRow, except in how string-valued parameters are
        ' compared.
        Dim drACCOUNT As clsDrACCOUNT = Nothing

        Try
            Dim strSql As String
            Dim strWhere As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice depends on the runtime type of Value: a String uses LIKE, and
                ' anything else, including DBNull.Value or Nothing, uses equality.
                If TypeOf spParam.Value Is String Then
                    ' LIKE treats % and _ in the value as wildcards, and the caller must supply
                    ' them. For example, @CODE with the value "AB%" matches codes starting with
                    ' AB, while "AB" alone acts as an exact match.
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A parameter whose Value is DBNull.Value yields "= @X", which matches no rows
                    ' when ANSI_NULLS is on. Equality filters here and in GetDataRow therefore
                    ' cannot select NULL columns.
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If strWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtACCOUNT()
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            drACCOUNT = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try

        Return drACCOUNT
    End Function

    ''' <summary>
    '''     Selects a multiple records from the database.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to the database.</param>
    ''' <returns>A clsDtACCOUNT object.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtACCOUNT
        ' Assigned only inside the Using block. If anything before or during Fill fails, the Catch
        ' blocks throw, so Return is reached only after assignment.
        Dim dtACCOUNT As clsDtACCOUNT

        Try
            Dim strSql As String

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
            ' Note: if command type is stored procedure, then strSql would simply be the name of the stored proc.

            Using scCommand As New SqlCommand(strSql, scConnection)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' The table is created here and handed to the caller, who owns it; the Using
                    ' blocks dispose only the command and the adapter.
                    dtACCOUNT = New clsDtACCOUNT()
                    ' An empty ACCOUNT table gives an empty clsDtACCOUNT rather than Nothing.
                    daAdapter.Fill(dtACCOUNT)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try

        Return dtACCOUNT
    End Function

    ''' <summary>
    '''     Selects a multiple records from the database.
    ''' </summary>
    ''' <param name="strOrderBy">Order by (sort) clause.</param>
    ''' <param name="scConnection">The SqlConnection object to the database.</param>
    ''' <returns>A clsDtACCOUNT object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtACCOUNT
        Dim dtACCOUNT As clsDtACCOUNT

        Try
            Dim strSql As String

            ' Validation runs before the query is built. Nothing passes and later adds no ORDER
            ' BY. An empty or blank string is not Nothing, so it reaches IsPlainOrderBy, finds no
            ' name and is rejected: "" throws rather than meaning "unsorted".
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not IsPlainOrderBy(strOrderBy)) Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)

            ' Because "" never gets past the check above, only Nothing takes the empty branch. For
            ' example, "[CODE] DESC" gives "... FROM [ACCOUNT] ORDER BY [CODE] DESC".
            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]" & If(String.IsNullOrEmpty(strOrderBy), "", " ORDER BY " & strOrderBy)
            ' Note: if command type is stored procedure, then strSql would simply be the name of the stored proc.

            Using scCommand As New SqlCommand(strSql, scConnection)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtACCOUNT = New clsDtACCOUNT()
                    daAdapter.Fill(dtACCOUNT)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try

        Return dtACCOUNT
    End Function

    ''' <summary>
    '''     Selects a multiple records from the database.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to the database.</param>
    ''' <param name="aspParams">The array of SqlParameter objects used to filter the query.</param>
    ''' <returns>A clsDtACCOUNT object.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtACCOUNT
        ' Builds the same filter as GetDataRow but keeps every matching row; with no parameters it
        ' returns the whole table, like the overload above.
        Dim dtACCOUNT As clsDtACCOUNT

        Try
            Dim strSql As String
            Dim strWhere As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtACCOUNT = New clsDtACCOUNT()
                    ' When no row matches, the result is an empty table rather than Nothing.
                    daAdapter.Fill(dtACCOUNT)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try

        Return dtACCOUNT
    End Function

    ''' <summary>
    '''     Selects a multiple records from the database.
    ''' </summary>
    ''' <param name="strOrderBy">Order by (sort) clause.</param>
    ''' <param name="scConnection">The SqlConnection object to the database.</param>
    ''' <param name="aspParams">The array of SqlParameter objects used to filter the query.</param>
    ''' <returns>A clsDtACCOUNT object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtACCOUNT
        Dim dtACCOUNT As clsDtACCOUNT

        Try
            Dim strSql As String
            Dim strWhere As New List(Of String)

            strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' WHERE is appended before ORDER BY because SQL requires that clause order. The sort
            ' text is checked after the filter loop, so a bad parameter name is reported ahead of
            ' a bad sort.
            If strWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' The rejection rules match the unfiltered sort overload: Nothing means no sort, while
            ' an empty string fails IsPlainOrderBy and throws.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not IsPlainOrderBy(strOrderBy)) Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)

            ' For example, parameter @COMPANY_ID with the sort "CODE" gives "... WHERE
            ' [COMPANY_ID] = @COMPANY_ID ORDER BY CODE".
            If Not String.IsNullOrEmpty(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtACCOUNT = New clsDtACCOUNT()
                    daAdapter.Fill(dtACCOUNT)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
        End Try

        Return dtACCOUNT
    End Function

    ''' <summary>
    '''     True when the sort text is only a comma-separated list of column names, each
    '''     optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function IsPlainOrderBy(ByVal strOrderBy As String) As Boolean
        Const strName As String = "(?:\[[^\]]+\]|\w+)"
        ' One sort item is optional spaces, then a name with any number of dot-separated parts
        ' such as ACCOUNT.[CODE], then ASC or DESC after at least one space if present, then
        ' optional spaces.
        Const strItem As String = "\s*" & strName & "(?:\." & strName & ")*(?:\s+(?:ASC|DESC))?\s*"
        ' The whole string must be one or more items separated by commas, anchored at both ends,
        ' and IgnoreCase lets "desc" pass. "[CODE] desc, ID" matches, while "CODE,", "ID + 1" and
        ' "CODE DESC NULLS" do not, and "" fails because at least one name is required.
        Return Regex.IsMatch(strOrderBy, "^" & strItem & "(?:," & strItem & ")*\z", RegexOptions.IgnoreCase)
    End Function

#End Region

End Class
