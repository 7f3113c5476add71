' Reads rows of the ACCOUNT table from SQL Server, with every method following one pattern: a
' fixed SELECT of the same column list, an optional WHERE clause built from the caller's
' SqlParameter names, an optional checked ORDER BY, then a SqlDataAdapter fill into a new
' clsDtACCOUNT. Each parameter's name, minus its '@', is used as the column to filter on, and the
' parameter object itself is attached to the command, so values travel as parameters rather than
' as SQL text; all filters are joined with AND. The row functions return the first filled row or
' Nothing, and the table functions return the filled table. Each call opens and disposes its own
' connection from g_strConnectionString, so calls share no state. Every failure except a thread
' abort reaches the caller as an ApplicationException whose message starts with a clsDbACCOUNT
' method label and which carries the original exception as its inner one.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbACCOUNT

#Region " Retrieval Methods "

    ''' <summary>
    ''' Attempts to retrieve a DataRow of data from the ACCOUNT table
    ''' </summary>
    ''' <param name="aspParams">The Parameters to use as filters in the WHERE part of the SQL Statement</param>
    ''' <returns>A fully-populated clsDrACCOUNT object (inherits from System.Data.DataRow) that can be used to access ACCOUNT.* columns</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrACCOUNT

        ' Nothing here is the "no match" result. It is replaced only when the fill returns at
        ' least one row, so callers must test for Nothing before reading columns.
        Dim drReturn As clsDrACCOUNT = Nothing

        ' The SQL text is built inside the Try as well, so the '@' check below throws into the
        ' Catch and reaches the caller wrapped in this method's ApplicationException rather than
        ' as the bare one.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            ' Holds one "[column] = @name" condition per parameter, in the order the caller passed
            ' them. An empty list means no WHERE clause at all.
            Dim alsWhere As New List(Of String)

            ' Every column is named and bracketed rather than selected with *, so a column added
            ' to ACCOUNT is not read until it is listed here and in the five other copies of this
            ' list below. The brackets also let names that are SQL keywords, such as DESC, TYPE
            ' and SOURCE, be used as columns.
            strSQL = "SELECT " & _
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


            ' A ParamArray called with no arguments gives an empty array, so the loop does
            ' nothing. An explicit Nothing array, or a Nothing element, throws
            ' NullReferenceException here, which the Catch wraps.
            For Each spParam In aspParams
                ' The name serves twice: as the placeholder in the SQL and, without its '@', as
                ' the column to filter. A name such as "CODE" is therefore refused before any SQL
                ' is sent.
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim strips '@' from both ends, so "@CODE" gives "[CODE] = @CODE". The column
                ' name comes straight from the parameter name and must match a real ACCOUNT
                ' column, or the server rejects the query when it runs.
                alsWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters the query reads the whole table, and the function returns
            ' whichever row the server yields first, since no ORDER BY is given.
            If (alsWhere.Count > 0) Then
                ' Conditions are only ever combined with AND. For @CODE and @INACTIVE the text
                ' ends "FROM [ACCOUNT] WHERE [CODE] = @CODE AND [INACTIVE] = @INACTIVE".
                strSQL &= " WHERE " & String.Join(" AND ", alsWhere.ToArray)
            End If

            ' A new connection per call, built from the shared connection string, so nothing
            ' carries over from earlier calls.
            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                ' The connection is opened before the adapter sees it. SqlDataAdapter.Fill uses an
                ' already open connection and leaves it open, so closing stays this method's job.
                cn.Open()

                ' The command is built on the finished SQL text. The placeholders in its WHERE
                ' clause are satisfied by attaching the caller's own parameter objects just below.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    'Add parameters
                    cmd.Parameters.AddRange(aspParams)

                    ' The adapter only runs the command's SELECT for the fill; no update commands
                    ' are set up.
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        ' The table lives only for this call; the row taken from it is what leaves
                        ' the method.
                        Using dt As New clsDtACCOUNT
                            ' Fill adds one row to dt for each record the SELECT returns.
                            da.Fill(dt)
                            ' Zero rows leaves drReturn as Nothing. With several matches every row
                            ' after the first is dropped, and which row comes first is up to the
                            ' server because the query has no ORDER BY.
                            If (dt.Rows.Count > 0) Then
                                ' Option Strict requires this explicit CType. It succeeds only
                                ' when clsDtACCOUNT creates its rows as clsDrACCOUNT; otherwise it
                                ' raises InvalidCastException, which the Catch wraps.
                                drReturn = CType(dt.Rows(0), clsDrACCOUNT)
                            End If
                        End Using
                    End Using
                End Using

                ' Closes the connection on the success path. If anything above throws, End Using
                ' still disposes, and so closes, the connection.
                cn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, keeping its type and stack, so the general
            ' handler below does not turn it into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure (the '@' check, the connection, the SQL or the cast) becomes one
            ' ApplicationException. It keeps the original as InnerException and appends the
            ' original message to the prefix.
            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & _
                  ex.Message, ex)
        End Try

        ' Reached only on success; the value is either the first matching row or Nothing.
        Return drReturn

    End Function

    ''' <summary>
    ''' Attempts to retrieve a DataRow of data from the ACCOUNT table
    ''' </summary>
    ''' <param name="aspParams">The Parameters to use as filters in the WHERE part of the SQL Statement</param>
    ''' <returns>A fully-populated clsDrACCOUNT object (inherits from System.Data.DataRow) that can be used to access ACCOUNT.* columns</returns>
    ''' <remarks>This function uses a LIKE rather than an equality check for String parameters!</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrACCOUNT

        ' As in GetDataRow, Nothing is the result when no row matches, and it stays so unless the
        ' fill returns a row.
        Dim drReturn As clsDrACCOUNT = Nothing

        ' The filter building is inside the Try here too, so a missing '@' reaches the caller
        ' wrapped rather than bare.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alsWhere As New List(Of String)

            strSQL = "SELECT " & _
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

            ' Each parameter picks its comparison from the runtime type of its Value, not from its
            ' SqlDbType, so the same column can be matched either way depending on what the caller
            ' stores.
            For Each spParam In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The test looks at the object stored in Value. A String, even an empty one, gets
                ' LIKE; DBNull, Nothing and numeric or date values fall to the equality branch.
                If (TypeOf (spParam.Value) Is String) Then
                    ' No wildcards are added, so the caller writes them into the value. "AB%" for
                    ' @CODE gives "[CODE] LIKE @CODE" and matches codes starting with AB, while
                    ' "AB" without '%' matches only AB. Any '%', '_' or '[' in the value is read
                    ' as a pattern character.
                    alsWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values are compared exactly as in GetDataRow. A DBNull value
                    ' gives "= @name", which matches no row under SQL Server's default ANSI_NULLS
                    ' setting.
                    alsWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Both kinds of condition can be mixed and are joined with AND, for example "[CODE]
            ' LIKE @CODE AND [INACTIVE] = @INACTIVE".
            If (alsWhere.Count > 0) Then
                strSQL &= " WHERE " & String.Join(" AND ", alsWhere.ToArray)
            End If

            ' Connection handling is the same as in GetDataRow: opened here, closed below on
            ' success, and disposed at End Using even when something throws.
            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    'Add parameters
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Using dt As New clsDtACCOUNT
                            ' Fill adds every row the LIKE and equality filters let through.
                            da.Fill(dt)
                            If (dt.Rows.Count > 0) Then
                                ' Only the first match is returned. A pattern can match several
                                ' rows, and without an ORDER BY the choice among them is up to the
                                ' server.
                                drReturn = CType(dt.Rows(0), clsDrACCOUNT)
                            End If
                        End Using
                    End Using
                End Using

                ' Success-path close; End Using covers the failure path.
                cn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped, as in the other methods.
            Throw
        Catch ex As Exception
            ' Any failure, including a missing '@' or a failed cast, arrives wrapped with the
            ' original exception kept as InnerException.
            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & _
                  ex.Message, ex)
        End Try

        ' Returns the first match or Nothing; every failure has already been thrown above.
        Return drReturn

    End Function

    ''' <summary>
    ''' Attempts to retrieve a DataTable of data from the ACCOUNT table
    ''' </summary>
    ''' <returns>A DataTable of clsDrACCOUNT objects that can be used to access ACCOUNT.* columns</returns>
    Friend Shared Function GetDataTable() As clsDtACCOUNT

        ' Assigned only inside the Using block. Every path that fails to assign it throws instead,
        ' so the function never returns Nothing.
        Dim dtReturn As clsDtACCOUNT

        ' Only the database work can fail here, since this overload takes no arguments to check.
        Try
            Dim strSQL As String

            ' The same column list as the other methods, with no WHERE and no ORDER BY: every row
            ' of ACCOUNT is read, in whatever order the server returns.
            strSQL = "SELECT " & _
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


            ' One connection per call with nothing cached, so each call reflects the table as it
            ' stands at that moment.
            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        ' A fresh table on every call, so each caller owns its result and can
                        ' change it without touching what another call returned.
                        dtReturn = New clsDtACCOUNT
                        ' Fill adds every row of ACCOUNT. An empty table on the server gives an
                        ' empty clsDtACCOUNT, not Nothing.
                        da.Fill(dtReturn)
                    End Using
                End Using

                ' Success-path close; End Using closes the connection if Fill throws.
                cn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' The thread abort is rethrown untouched so it keeps its own type.
            Throw
        Catch ex As Exception
            ' Connection and query failures arrive with the original exception as InnerException.
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & _
                  ex.Message, ex)
        End Try

        ' Always the filled table, possibly with zero rows.
        Return dtReturn

    End Function


    ''' <summary>
    ''' Reads the whole table like GetDataTable(), but appends a caller-written ORDER BY after
    ''' checking its text. A Nothing, empty or all-space argument gives the unsorted result.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtACCOUNT

        ' Set only after the check and the fill succeed, so it is never Nothing when returned.
        Dim dtReturn As clsDtACCOUNT

        ' The order check below sits inside this Try, so its exception goes through the Catch like
        ' any database error.
        Try
            Dim strSQL As String

            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("'") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                ' "[CODE] desc, DISPLAY_NAME" and "dbo.ACCOUNT.CODE" pass, while "LEN(CODE)",
                ' "CODE DESC NULLS" and "[DEL COUNTRY]" fail. This exception is thrown inside the
                ' Try, so the caller receives it wrapped in the "clsDbACCOUNT.GetDataTable"
                ' ApplicationException, with this message on the inner one.
                Throw New ApplicationException("Invalid ORDER BY clause.")
            End If

            ' The ORDER BY is appended only for text that is not blank, so a blank argument that
            ' passed the check adds nothing. The clause goes in as literal SQL text, because a
            ' column name cannot be supplied as a SqlParameter value.
            strSQL = "SELECT " & _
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
                    "FROM [ACCOUNT]" & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

            ' Same connection pattern as the other methods: opened here, closed on success,
            ' disposed on any exit.
            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        dtReturn = New clsDtACCOUNT
                        ' Fill appends rows in the order the server sends them, so dtReturn.Rows
                        ' follows the requested ORDER BY.
                        da.Fill(dtReturn)
                    End Using
                End Using

                ' Success-path close; End Using handles the rest.
                cn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As Exception
            ' Both a refused order string and a server error reach the caller through this one
            ' exception type, with the cause in InnerException.
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & _
                  ex.Message, ex)
        End Try

        ' The filled table, possibly empty and never Nothing; a refused order string never reaches
        ' the server.
        Return dtReturn

    End Function


    ''' <summary>
    ''' Attempts to retrieve a DataTable of data from the ACCOUNT table
    ''' </summary>
    ''' <param name="aspParams">The Parameters to use as filters in the WHERE part of the SQL Statement</param>
    ''' <returns>A DataTable of clsDrACCOUNT objects that can be used to access ACCOUNT.* columns</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtACCOUNT

        ' As in the other table functions, only a successful fill assigns this, so the function
        ' never returns Nothing.
        Dim dtReturn As clsDtACCOUNT

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alsWhere As New List(Of String)

            strSQL = "SELECT " & _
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

            ' The same filter building as GetDataRow: an empty array means no WHERE clause and the
            ' whole table.
            For Each spParam In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' "@ACGROUP_ID" becomes "[ACGROUP_ID] = @ACGROUP_ID". The column name is taken
                ' from the parameter name, so it must match a real ACCOUNT column.
                alsWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            ' Several parameters are joined with AND, so each added filter can only narrow the
            ' result.
            If (alsWhere.Count > 0) Then
                strSQL &= " WHERE " & String.Join(" AND ", alsWhere.ToArray)
            End If

            ' A fresh connection per call; the caller's parameter objects are attached to this
            ' call's command below.
            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    'Add parameters
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        dtReturn = New clsDtACCOUNT
                        ' All matching rows are added, in server order. Zero matches gives an
                        ' empty table rather than Nothing.
                        da.Fill(dtReturn)
                    End Using
                End Using

                cn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & _
                  ex.Message, ex)
        End Try

        ' The filled table, possibly empty; failures were thrown wrapped above.
        Return dtReturn

    End Function

    ''' <summary>
    ''' Combines the filters of GetDataTable(aspParams) with the order check of
    ''' GetDataTableSort(strOrderBy). strOrderBy comes first because a ParamArray must be the last
    ''' parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtACCOUNT

        ' Assigned only by a successful fill, so it is never Nothing on return.
        Dim dtReturn As clsDtACCOUNT

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alsWhere As New List(Of String)

            strSQL = "SELECT " & _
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


            ' Filters are built first; the '@' check throws before the order string is even
            ' examined.
            For Each spParam In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alsWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            ' WHERE must precede ORDER BY in the SQL, which is why the filter text is appended
            ' before the order clause.
            If (alsWhere.Count > 0) Then
                strSQL &= " WHERE " & String.Join(" AND ", alsWhere.ToArray)
            End If

            ' The same check as in GetDataTableSort(strOrderBy). Here it runs after the filter
            ' loop, so a bad parameter name is reported before a bad order string.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("'") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                Throw New ApplicationException("Invalid ORDER BY clause.")
            End If

            ' With "CODE DESC" and @INACTIVE the text ends "FROM [ACCOUNT] WHERE [INACTIVE] =
            ' @INACTIVE ORDER BY CODE DESC"; blank text leaves the rows unsorted.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            ' Connection handling matches the other methods, with the caller's parameters attached
            ' to the command below.
            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    'Add parameters
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        dtReturn = New clsDtACCOUNT
                        ' Matching rows are added in the requested order; no match gives an empty
                        ' table.
                        da.Fill(dtReturn)
                    End Using
                End Using

                cn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & _
                  ex.Message, ex)
        End Try

        ' Returns the filtered, ordered table; every failure, including a refused order string,
        ' was thrown wrapped above.
        Return dtReturn

    End Function



#End Region


End Class
