' Reads rows of the TRANSL table over a SqlConnection the caller supplies, returning them either
' in a new typed clsDsTRANSL DataSet or as a single clsDrTRANSL row. The filtered methods turn
' each SqlParameter name into a condition on the column of the same name: an equality, or, in the
' Like variants, LIKE for string values. They join the conditions with AND and attach the same
' parameter objects to the command, so values reach the server as parameters and not as SQL text.
' The Sort variants also check the caller's ORDER BY text against an identifier-list pattern
' before appending it. Every method repeats one fixed column list, fills through a SqlDataAdapter,
' keeps no state between calls, and wraps any failure other than a thread abort in an
' ApplicationException with the original as InnerException.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbTRANSL

    ''' <summary>
    ''' Builds an exact-match filter from the parameters, checks and appends the caller's sort text,
    ''' then fills a new clsDsTRANSL under the table name TRANSL. With no parameters every row is
    ''' returned in the requested order. strOrderBy must not be Nothing; Regex.IsMatch throws on
    ''' Nothing, and the caller sees that as the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSL
    ' **********************************************************************************************************
    ' * Name:
    ' *  GetDataSetSort
    ' *
    ' * Description:
    ' *  Retrieves data from table TRANSL and returns it in a new typed DataSet
    ' *
    ' **********************************************************************************************************
        Try
            Dim strCmdText As String
            Dim spParam As SqlClient.SqlParameter
            ' Holds one condition string per parameter, in the order the parameters were passed.
            Dim strWhere As New List(Of String)

            ' The same explicit column list is repeated in every method of this class, so a column
            ' change has to be made in each copy to keep the returned shapes alike.
            strCmdText = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            ' The loop runs before any command is created, so a badly named parameter fails
            ' without any round trip to the database.
            For Each spParam In aspParams
                ' The leading '@' is required because the name is also used as the SQL
                ' placeholder; without it the generated condition would compare against a bare
                ' identifier rather than the parameter.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes '@' from both ends to get the column name, so @COMPANY_ID yields
                ' [COMPANY_ID] = @COMPANY_ID, and a name such as @ID@ would yield [ID] = @ID@.
                strWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam

            ' Conditions are combined with AND: @COMPANY_ID and @BRANCH_ID give WHERE [COMPANY_ID]
            ' = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID. An empty ParamArray adds no WHERE at
            ' all.
            If strWhere.Count > 0 Then
                strCmdText &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' The pattern accepts one or more comma-separated sort keys. Each key is a bracketed
            ' name (any characters except ']') or a bare identifier starting with a letter or
            ' underscore, optionally followed by ASC or DESC in any case. For example 'POST_DATE
            ' desc, [ID]' passes, while '1', 'POST_DATE DESC;' and an empty string fail. The check
            ' matters because this text is concatenated into the SQL rather than sent as a
            ' parameter.
            If Not Regex.IsMatch(strOrderBy, "^\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\s+(ASC|DESC))?(\s*,\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' Appended after any WHERE clause, as T-SQL requires.
            strCmdText &= " ORDER BY " & strOrderBy
            ' Fill opens the connection itself if it is closed and closes it again afterwards, so
            ' either state works. No transaction is set, so a connection with a pending local
            ' transaction makes execution fail.
            Using scCommand As New SqlClient.SqlCommand(strCmdText, scConnection)

                ' The caller's own SqlParameter objects supply the values for the placeholders
                ' built above; their names, types and values are used exactly as the caller set
                ' them.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Assigning to the function name makes this filled DataSet the return value
                    ' once the Using blocks close.
                    GetDataSetSort = New clsDsTRANSL()
                    ' Rows land in the DataSet table named TRANSL. When no rows match, that table
                    ' is empty; the method does not return Nothing.
                    sdaAdapter.Fill(GetDataSetSort, "TRANSL")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that the general handler below does not wrap
            ' it.
            Throw
        Catch ex As Exception
            ' Every other failure, including the validation exceptions thrown above, is wrapped
            ' with the original kept as InnerException. The message prefix names GetDataSet for
            ' this method as well.
            Throw New ApplicationException("clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Unsorted fetch with pattern matching for text: string-valued parameters are compared with
    ''' LIKE, all others with =. No ORDER BY is added, so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSL
    ' **********************************************************************************************************
    ' * Name:
    ' *  GetDataSetLike
    ' *
    ' * Description:
    ' *  Retrieves data from table TRANSL and returns it in a new typed DataSet
    ' *
    ' **********************************************************************************************************
        Try
            Dim strCmdText As String
            Dim spParam As SqlClient.SqlParameter
            Dim strWhere As New List(Of String)

            strCmdText = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            For Each spParam In aspParams
                ' Same name rule as the exact-match methods, checked before the value type is
                ' looked at.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The test uses the runtime type of Value, not SqlDbType. A parameter declared as
                ' a text type but holding DBNull.Value or Nothing therefore takes the = branch.
                If TypeOf spParam.Value Is String Then
                    ' The value is used as the LIKE pattern unchanged, so any wildcards must
                    ' already be in it. For example, @DESC set to 'BRAKE%' gives [DESC] LIKE @DESC
                    ' and matches descriptions starting with BRAKE, while a value without % or _
                    ' acts much like an equality test.
                    strWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, dates and other non-string values keep exact matching, since LIKE
                    ' is a text comparison.
                    strWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Mixed conditions are joined the same way, e.g. WHERE [DESC] LIKE @DESC AND [YEAR] =
            ' @YEAR.
            If strWhere.Count > 0 Then
                strCmdText &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Runs without a transaction, with the same connection-state rules as the sorted
            ' fetch.
            Using scCommand As New SqlClient.SqlCommand(strCmdText, scConnection)

                ' The parameter values are sent as given, so the server sees the wildcard
                ' characters inside the value.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSetLike = New clsDsTRANSL()
                    ' Zero matches leave the TRANSL table in the returned DataSet empty.
                    sdaAdapter.Fill(GetDataSetLike, "TRANSL")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Shares the GetDataSet prefix in its message, so the text alone does not tell which
            ' fetch method failed.
            Throw New ApplicationException("clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE/= filter of GetDataSetLike with the checked ORDER BY of GetDataSetSort.
    ''' Parameter names are checked before the sort text, so when both are bad the parameter error
    ''' is reported.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSL
    ' **********************************************************************************************************
    ' * Name:
    ' *  GetDataSetLikeSort
    ' *
    ' * Description:
    ' *  Retrieves data from table TRANSL and returns it in a new typed DataSet
    ' *
    ' **********************************************************************************************************
        Try
            Dim strCmdText As String
            Dim spParam As SqlClient.SqlParameter
            Dim strWhere As New List(Of String)

            strCmdText = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Same split as GetDataSetLike: a String value gives LIKE, anything else,
                ' including DBNull.Value, gives =.
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' With no parameters the result is every row, sorted only by strOrderBy.
            If strWhere.Count > 0 Then
                strCmdText &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Same sort-key pattern as GetDataSetSort; text such as 'POST_DATE DESC, [RECNUM] ASC'
            ' passes, and an empty string fails.
            If Not Regex.IsMatch(strOrderBy, "^\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\s+(ASC|DESC))?(\s*,\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' Only text that passed the pattern reaches the SQL.
            strCmdText &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strCmdText, scConnection)

                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSetLikeSort = New clsDsTRANSL()
                    ' Rows are filled in the order the ORDER BY produced.
                    sdaAdapter.Fill(GetDataSetLikeSort, "TRANSL")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message prefix names GetDataSet here too.
            Throw New ApplicationException("clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Fetches every row of TRANSL, with no filter or order, into a new clsDsTRANSL. Nothing limits
    ''' the row count, so the result is as large as the table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection) As clsDsTRANSL
    ' **********************************************************************************************************
    ' * Name:
    ' *  GetRecord
    ' *
    ' * Description:
    ' *  Returns all data from table TRANSL in a new typed DataSet
    ' *
    ' * Parameters:
    ' *  scConnection    An existing SqlConnection object
    ' *
    ' * Return Value:
    ' *  A populated clsDsTRANSL
    ' *
    ' * Notes:
    ' *  This method is to be used when the number of records to be returned from table "TRANSL" is
    ' *  going to be very small, preferably one or zero records.
    ' *
    ' **********************************************************************************************************
        Try
            Dim strCmdText As String

            ' No WHERE is appended, because this overload takes no parameters.
            strCmdText = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            ' No parameters are attached, since the command text has no placeholders; like the
            ' other fetch methods, this command sets no transaction.
            Using scCommand As New SqlClient.SqlCommand(strCmdText, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetRecord = New clsDsTRANSL()
                    ' An empty table yields a DataSet whose TRANSL table has no rows.
                    sdaAdapter.Fill(GetRecord, "TRANSL")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wraps everything except a thread abort, keeping the original as InnerException.
            Throw New ApplicationException("clsDbTRANSL.GetRecord: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Exact-match filter with no ordering. A call with only a connection binds to the
    ''' single-argument overload, because VB prefers the candidate that needs no ParamArray
    ''' expansion. An explicitly empty array gives the same unfiltered result as that overload.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSL
    ' **********************************************************************************************************
    ' * Name:
    ' *  GetRecord
    ' *
    ' * Description:
    ' *  Returns all data from table TRANSL in a new typed DataSet using a dynamic WHERE
    ' *
    ' * Parameters:
    ' *  scConnection    An existing SqlConnection object
    ' *
    ' * Return Value:
    ' *  A populated clsDsTRANSL
    ' *
    ' * Notes:
    ' *  This method is to be used when the number of records to be returned from table "TRANSL" is
    ' *  going to be very small, preferably one or zero records.
    ' *
    ' **********************************************************************************************************
        Try
            Dim strCmdText As String
            Dim spParam As SqlClient.SqlParameter
            Dim strWhere As New List(Of String)

            strCmdText = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            For Each spParam In aspParams
                ' A name without '@' is rejected before the command is built.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Always =, whatever the value type, so string values must match exactly.
                strWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam

            ' Multiple conditions are combined with AND, so each extra parameter can only narrow
            ' the result.
            If strWhere.Count > 0 Then
                strCmdText &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strCmdText, scConnection)

                ' Attaches the caller's parameter objects to supply the placeholder values.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetRecord = New clsDsTRANSL()
                    ' A filter that matches nothing returns an empty TRANSL table, not Nothing.
                    sdaAdapter.Fill(GetRecord, "TRANSL")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Same wrapping and prefix as the unfiltered overload.
            Throw New ApplicationException("clsDbTRANSL.GetRecord: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds the same SQL as GetDataSetLike and returns the same kind of DataSet; only the error
    ''' message prefix differs.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                         ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSL
    ' **********************************************************************************************************
    ' * Name:
    ' *  GetRecordLike
    ' *
    ' * Description:
    ' *  Returns all data from table TRANSL in a new typed DataSet using a dynamic WHERE
    ' *
    ' * Parameters:
    ' *  scConnection    An existing SqlConnection object
    ' *
    ' * Return Value:
    ' *  A populated clsDsTRANSL
    ' *
    ' * Notes:
    ' *  This method is to be used when the number of records to be returned from table "TRANSL" is
    ' *  going to be very small, preferably one or zero records.
    ' *
    ' **********************************************************************************************************
        Try
            Dim strCmdText As String
            Dim spParam As SqlClient.SqlParameter
            Dim strWhere As New List(Of String)

            strCmdText = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values give LIKE with the caller's own wildcards; all other values give
                ' =.
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' No parameters means no WHERE and the whole table.
            If strWhere.Count > 0 Then
                strCmdText &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strCmdText, scConnection)

                ' The caller's parameters supply the values, wildcards included.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetRecordLike = New clsDsTRANSL()
                    sdaAdapter.Fill(GetRecordLike, "TRANSL")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Reported under the GetRecord prefix.
            Throw New ApplicationException("clsDbTRANSL.GetRecord: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table inside the caller's transaction and returns the first row the server
    ''' sends back, or Nothing when the table is empty. The query has neither WHERE nor ORDER BY, so
    ''' the query itself does not fix which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction) As clsDrTRANSL
    ' **********************************************************************************************************
    ' * Name:
    ' *  GetDataRow
    ' *
    ' * Description:
    ' *  Retrieve one record from table TRANSL
    ' *
    ' * Parameters:
    ' *  scConnection    An existing SqlConnection object
    ' *  stTransaction   An existing SqlTransaction object
    ' *
    ' * Return Value:
    ' *  The selected record as a clsDrTRANSL or Nothing if record not found
    ' *
    ' **********************************************************************************************************
        Dim strCmdText As String

        ' Preset so that an empty result leaves the method returning Nothing.
        GetDataRow = Nothing
        Try

            strCmdText = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            ' Passing the transaction lets the command run on a connection that has a pending
            ' local transaction, which the other methods here, having no transaction argument,
            ' cannot do.
            Using scCommand As New SqlClient.SqlCommand(strCmdText, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' A typed table is filled directly, with no DataSet around it. It is disposed
                    ' at the end of the Using block, but the returned row still belongs to it.
                    Using dtTable As New clsDtTRANSL()
                        sdaAdapter.Fill(dtTable)
                        ' The count check keeps the method from indexing row 0 of an empty table.
                        If dtTable.Rows.Count > 0 Then
                            ' DirectCast relies on the typed table creating its rows as
                            ' clsDrTRANSL. Only the first row is kept; any further rows are read
                            ' but not returned.
                            GetDataRow = DirectCast(dtTable.Rows(0), clsDrTRANSL)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped, as in the other methods.
            Throw
        Catch ex As Exception
            ' Failures, including a failed cast, are wrapped with the original kept as
            ' InnerException.
            Throw New ApplicationException("clsDbTRANSL.GetDataRow: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Function

End Class
