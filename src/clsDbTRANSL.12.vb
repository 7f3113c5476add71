Option Explicit On
Option Strict On
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbTRANSL

#Region " GetDataRow, GetDataRowLike "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Retrieve a single record based on the primary key (or a unique key in the
    '''     absence of the primary key).
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection</param>
    ''' <param name="stTransaction">A SqlTransaction object (optional)</param>
    ''' <param name="aspParams">One or more SqlParameter objects with which to query
    '''     the table.</param>
    ''' <returns>A populated clsDrTRANSL, or Nothing if no matching record is found.</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDrTRANSL
        ' =================================================================================
        Dim drTRANSL As clsDrTRANSL = Nothing   ' Our data row
        Dim strCommand As String                ' Our sql command string
        Dim spParameter As SqlParameter         ' Holds the current parameter object
        ' Holds one "[column] = @column" entry per parameter, in argument order.
        Dim astrPredicate As New List(Of String)()  ' Formats the query

        ' The same select list appears in all six methods. The adapter fills clsDtTRANSL by column
        ' name, so a column that is added or renamed must be changed in every copy. Every failure
        ' inside this block is rethrown as ApplicationException with the original kept as
        ' InnerException.
        Try
            ' Build our query command:
            strCommand = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE]" & _
                ", [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED]" & _
                ", [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE]" & _
                ", [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE]" & _
                ", [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV]" & _
                ", [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER]" & _
                ", [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION]" & _
                ", [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS]" & _
                ", [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt]" & _
                ", [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
                " FROM [TRANSL]"

            ' Build the WHERE clause if required:
            For Each spParameter In aspParams
                ' We only support named parameters:
                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try, so the general catch below wraps it again.
                    ' Callers see it as the InnerException of an ApplicationException whose
                    ' message starts with the method prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' The column name comes from the parameter name, so "@COMPANY_ID" yields
                ' "[COMPANY_ID] = @COMPANY_ID". Trim strips every leading and trailing '@', and
                ' what remains must match a TRANSL column exactly or the server reports an invalid
                ' column name.
                astrPredicate.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            ' Finish the command:
            If astrPredicate.Count > 0 Then
                ' Predicates are joined with AND, so a row must satisfy every parameter. Two
                ' parameters give " WHERE [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] =
                ' @BRANCH_ID". With no parameters there is no WHERE clause, and the first row of
                ' the whole table is taken.
                strCommand &= " WHERE " & _
                    Join(astrPredicate.ToArray(), " AND ")
            End If

            ' Retrieve the populated data:
            Using cmSelect As New SqlCommand(strCommand, scConnection, stTransaction)
                ' Add the parameter to the Command object.
                cmSelect.Parameters.AddRange(aspParams)
                ' AddRange above attaches each SqlParameter to this command's collection. A
                ' SqlParameter can belong to only one collection, so callers must pass new
                ' parameter objects on each call rather than reuse the ones from an earlier call.
                Using daTable As New SqlDataAdapter(cmSelect)
                    Using dtTable As New clsDtTRANSL()
                        daTable.Fill(dtTable)
                        ' Fill leaves the table empty when nothing matches, so the method returns
                        ' Nothing rather than throwing.
                        If dtTable.Rows.Count > 0 Then
                            ' Only the first row is kept. The query has no ORDER BY, so when
                            ' several rows match, or no parameters were given, the server decides
                            ' which row comes first. The cast relies on clsDtTRANSL producing
                            ' clsDrTRANSL rows, and an InvalidCastException here is wrapped by the
                            ' catch below.
                            drTRANSL = CType(dtTable.Rows(0), clsDrTRANSL)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Alwasy check here to avoid catching ThreadAbort exception when called within
            ' the context of the web server (e.g., Response.Redirect  will abort the current 
            ' thread, raising this exception).
            Throw
        Catch ex As Exception
            ' Throw an error from here - let's know which function had the problem:
            Throw New ApplicationException("clsDbTRANSL.GetDataRow: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Return to caller:
        Return drTRANSL

    End Function

    ' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Retrieve a single record based on one or more predicates which may contain
    '''     wildcards (%) if the value of the parameter is data type String.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection</param>
    ''' <param name="stTransaction">A SqlTransaction object (optional)</param>
    ''' <param name="aspParams">One or more SqlParameter objects with which to query
    '''     the table.</param>
    ''' <returns>A populated clsDrTRANSL, or Nothing if no matching record is found.</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDrTRANSL
        ' =================================================================================
        Dim drTRANSL As clsDrTRANSL = Nothing   ' Our data row
        Dim strCommand As String                ' Our sql command string
        Dim spParameter As SqlParameter         ' Holds the current parameter object
        ' Holds one predicate per parameter: LIKE for String values and = for all others.
        Dim astrPredicate As New List(Of String)()  ' Formats the query

        Try
            ' Build our query command:
            strCommand = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE]" & _
                ", [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED]" & _
                ", [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE]" & _
                ", [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE]" & _
                ", [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV]" & _
                ", [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER]" & _
                ", [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION]" & _
                ", [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS]" & _
                ", [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt]" & _
                ", [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
                " FROM [TRANSL]"

            ' Build the WHERE clause if required:
            For Each spParameter In aspParams
                ' We only support named parameters:
                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try and reaches the caller wrapped in an
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                If TypeOf spParameter.Value Is String Then
                    ' Only String values are compared with LIKE, so % and _ in the value act as
                    ' wildcards. For example, "@DESC" set to "BOLT%" matches every description
                    ' that starts with BOLT. To match a literal % or _, the value must escape it,
                    ' as in "[%]".
                    astrPredicate.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    ' Non-string values fall through to equality, including numbers, dates,
                    ' DBNull.Value and Nothing. A DBNull.Value parameter gives "= NULL", which
                    ' matches no rows under the default ANSI_NULLS setting.
                    astrPredicate.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter

            ' Finish the command:
            If astrPredicate.Count > 0 Then
                ' With no parameters there is no WHERE clause, and the first row of the whole
                ' table is returned.
                strCommand &= " WHERE " & _
                    Join(astrPredicate.ToArray(), " AND ")
            End If

            ' Retrieve the populated data:
            Using cmSelect As New SqlCommand(strCommand, scConnection, stTransaction)
                ' Add the parameter to the Command object.
                cmSelect.Parameters.AddRange(aspParams)
                Using daTable As New SqlDataAdapter(cmSelect)
                    Using dtTable As New clsDtTRANSL()
                        daTable.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' With wildcards several rows can easily match, but only the first is
                            ' returned. Without an ORDER BY, the server decides which row that is.
                            drTRANSL = CType(dtTable.Rows(0), clsDrTRANSL)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Alwasy check here to avoid catching ThreadAbort exception when called within
            ' the context of the web server (e.g., Response.Redirect  will abort the current 
            ' thread, raising this exception).
            Throw
        Catch ex As Exception
            ' Throw an error from here - let's know which function had the problem:
            Throw New ApplicationException("clsDbTRANSL.GetDataRow: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Return to caller:
        Return drTRANSL

    End Function

#End Region

#Region " GetDataTable, GetDataTableLike "

    ' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Retrieve a filled data table based on the parameters provided.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection</param>
    ''' <param name="stTransaction">A SqlTransaction object (optional)</param>
    ''' <returns>An instance of clsDtTRANSL filled with the requested data.</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) _
        As clsDtTRANSL
        ' =================================================================================
        Dim dtTRANSL As clsDtTRANSL             ' Our data table
        Dim strCommand As String                ' Our sql command string

        Try
            ' Build our query command:
            strCommand = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE]" & _
                ", [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED]" & _
                ", [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE]" & _
                ", [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE]" & _
                ", [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV]" & _
                ", [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER]" & _
                ", [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION]" & _
                ", [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS]" & _
                ", [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt]" & _
                ", [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
                " FROM [TRANSL]"

            ' Retrieve the populated data:
            Using cmSelect As New SqlCommand(strCommand, scConnection, stTransaction)
                ' There is no WHERE clause in this overload, so every row of TRANSL is loaded into
                ' memory in one call.
                Using daTable As New SqlDataAdapter(cmSelect)
                    dtTRANSL = New clsDtTRANSL()
                    ' When no rows exist, Fill leaves the table empty. Callers get an empty table,
                    ' never Nothing, unless an exception is thrown.
                    daTable.Fill(dtTRANSL)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Alwasy check here to avoid catching ThreadAbort exception when called within
            ' the context of the web server (e.g., Response.Redirect  will abort the current 
            ' thread, raising this exception).
            Throw
        Catch ex As Exception
            ' Throw an error from here - let's know which function had the problem:
            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Return to caller:
        Return dtTRANSL

    End Function

    ' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Retrieve a filled data table based on the parameters provided.
    ''' </summary>
    ''' <param name="strOrderBy">The column list used to sort the results table
    '''      (ORDER BY is already in the string so that multiple columns can be specified."</param>
    ''' <param name="scConnection">An open SqlConnection</param>
    ''' <param name="stTransaction">A SqlTransaction object (optional)</param>
    ''' <returns>An instance of clsDtTRANSL filled with the requested data.</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) _
        As clsDtTRANSL
        ' =================================================================================
        Dim dtTRANSL As clsDtTRANSL             ' Our data table
        Dim strCommand As String                ' Our sql command string

        ' Pass only the column list, because ORDER BY is added to the command below. For example,
        ' "[POST_DATE] DESC, [RECNUM]" gives "... FROM [TRANSL] ORDER BY [POST_DATE] DESC,
        ' [RECNUM]". Nothing or an empty string passes the check and leaves out ORDER BY, so the
        ' rows come back unsorted.
        Try
            ' Only plain column lists may be used for sorting:
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then
                ' The pattern allows only column names separated by commas, each optionally
                ' followed by ASC or DESC. So "[POST_DATE] DESC, RECNUM" passes, while any text with
                ' quotes, semicolons, parentheses, hyphens or other words is rejected before the
                ' command text is built.
                Throw New ApplicationException("Invalid sort column list: " & strOrderBy)
            End If

            ' Build our query command:
            strCommand = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE]" & _
                ", [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED]" & _
                ", [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE]" & _
                ", [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE]" & _
                ", [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV]" & _
                ", [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER]" & _
                ", [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION]" & _
                ", [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS]" & _
                ", [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt]" & _
                ", [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
                " FROM [TRANSL]" & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

            ' Retrieve the populated data:
            Using cmSelect As New SqlCommand(strCommand, scConnection, stTransaction)
                ' No filter is applied, so the whole table is read and only the ORDER BY shapes
                ' the result.
                Using daTable As New SqlDataAdapter(cmSelect)
                    dtTRANSL = New clsDtTRANSL()
                    daTable.Fill(dtTRANSL)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Alwasy check here to avoid catching ThreadAbort exception when called within
            ' the context of the web server (e.g., Response.Redirect  will abort the current 
            ' thread, raising this exception).
            Throw
        Catch ex As Exception
            ' Throw an error from here - let's know which function had the problem:
            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Return to caller:
        Return dtTRANSL

    End Function

    ' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Retrieve a filled data table based on the parameters provided.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection</param>
    ''' <param name="stTransaction">A SqlTransaction object (optional)</param>
    ''' <param name="aspParams">One or more SqlParameter objects with which to query
    '''     the table.</param>
    ''' <returns>An instance of clsDtTRANSL filled with the requested data.</returns>
    ''' <remarks>The dynamic WHERE clause is built from the column names of only those
    '''     names for which a corresponding SqlParameter object is present in the aspParams
    '''     parameter array.</remarks>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDtTRANSL
        ' =================================================================================
        Dim dtTRANSL As clsDtTRANSL             ' Our data table
        Dim strCommand As String                ' Our sql command string
        Dim spParameter As SqlParameter         ' Holds the current parameter object
        Dim astrPredicate As New List(Of String)() ' Formats the query

        Try
            ' Build our query command:
            strCommand = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE]" & _
                ", [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED]" & _
                ", [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE]" & _
                ", [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE]" & _
                ", [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV]" & _
                ", [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER]" & _
                ", [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION]" & _
                ", [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS]" & _
                ", [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt]" & _
                ", [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
                " FROM [TRANSL]"

            ' Build the WHERE clause if required:
            For Each spParameter In aspParams
                ' We only support named parameters:
                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try and reaches the caller wrapped in an
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Same mapping as GetDataRow: "@X" becomes "[X] = @X", and X must be a TRANSL
                ' column name.
                astrPredicate.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            ' Finish the command:
            If astrPredicate.Count > 0 Then
                ' All predicates must match. With no parameters the whole table is returned.
                strCommand &= " WHERE " & _
                    Join(astrPredicate.ToArray(), " AND ")
            End If

            ' Retrieve the populated data:
            Using cmSelect As New SqlCommand(strCommand, scConnection, stTransaction)
                ' Add the parameter to the Command object.
                cmSelect.Parameters.AddRange(aspParams)
                Using daTable As New SqlDataAdapter(cmSelect)
                    dtTRANSL = New clsDtTRANSL()
                    ' A query that matches nothing returns an empty table, not Nothing.
                    daTable.Fill(dtTRANSL)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Alwasy check here to avoid catching ThreadAbort exception when called within
            ' the context of the web server (e.g., Response.Redirect  will abort the current 
            ' thread, raising this exception).
            Throw
        Catch ex As Exception
            ' Throw an error from here - let's know which function had the problem:
            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Return to caller:
        Return dtTRANSL

    End Function

    ' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Retrieve a filled data table based on the parameters provided.
    ''' </summary>
    ''' <param name="strOrderBy">The column list used to sort the results table
    '''      (ORDER BY is already in the string so that multiple columns can be specified."</param>
    ''' <param name="scConnection">An open SqlConnection</param>
    ''' <param name="stTransaction">A SqlTransaction object (optional)</param>
    ''' <param name="aspParams">One or more SqlParameter objects with which to query
    '''     the table.</param>
    ''' <returns>An instance of clsDtTRANSL filled with the requested data.</returns>
    ''' <remarks>The dynamic WHERE clause is built from the column names of only those
    '''     names for which a corresponding SqlParameter object is present in the aspParams
    '''     parameter array.</remarks>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDtTRANSL
        ' =================================================================================
        Dim dtTRANSL As clsDtTRANSL             ' Our data table
        Dim strCommand As String                ' Our sql command string
        Dim spParameter As SqlParameter         ' Holds the current parameter object
        Dim astrPredicate As New List(Of String)() ' Formats the query

        Try
            ' Build our query command:
            strCommand = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE]" & _
                ", [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED]" & _
                ", [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE]" & _
                ", [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE]" & _
                ", [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV]" & _
                ", [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER]" & _
                ", [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION]" & _
                ", [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS]" & _
                ", [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt]" & _
                ", [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
                " FROM [TRANSL]"
            ' Build the WHERE clause if required:
            For Each spParameter In aspParams
                ' We only support named parameters:
                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try and reaches the caller wrapped in an
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Each parameter must be named after a TRANSL column, with the leading '@'.
                astrPredicate.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            ' Finish the command:
            If astrPredicate.Count > 0 Then
                ' The predicates are joined with AND before ORDER BY is appended, because SQL
                ' requires WHERE to come first.
                strCommand &= " WHERE " & _
                    Join(astrPredicate.ToArray(), " AND ")
            End If

            ' Only plain column lists may be used for sorting:
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then
                ' Same rule as the unfiltered overload: only column names, each optionally
                ' followed by ASC or DESC, may appear in the sort list.
                Throw New ApplicationException("Invalid sort column list: " & strOrderBy)
            End If
            ' ORDER BY must follow WHERE, so this is appended after the predicates. Pass only the
            ' column list. Nothing or an empty string passes the check above and adds no ORDER BY.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strCommand &= " ORDER BY " & strOrderBy


            ' Retrieve the populated data:
            Using cmSelect As New SqlCommand(strCommand, scConnection, stTransaction)
                ' Add the parameter to the Command object.
                cmSelect.Parameters.AddRange(aspParams)
                Using daTable As New SqlDataAdapter(cmSelect)
                    dtTRANSL = New clsDtTRANSL()
                    ' Rows arrive in the requested sort order, so the table keeps the server's
                    ' ordering.
                    daTable.Fill(dtTRANSL)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Alwasy check here to avoid catching ThreadAbort exception when called within
            ' the context of the web server (e.g., Response.Redirect  will abort the current 
            ' thread, raising this exception).
            Throw
        Catch ex As Exception
            ' Throw an error from here - let's know which function had the problem:
            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Return to caller:
        Return dtTRANSL

    End Function

    ' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Retrieve a filled data table based on the parameters provided.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection</param>
    ''' <param name="stTransaction">A SqlTransaction object (optional)</param>
    ''' <param name="aspParams">One or more SqlParameter objects with which to query
    '''     the table.</param>
    ''' <returns>An instance of clsDtTRANSL filled with the requested data.</returns>
    ''' <remarks>The dynamic WHERE clause is built from the column names of only those
    '''     names for which a corresponding SqlParameter object is present in the aspParams
    '''     parameter array.</remarks>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDtTRANSL
        ' =================================================================================
        Dim dtTRANSL As clsDtTRANSL             ' Our data table
        Dim strCommand As String                ' Our sql command string
        Dim spParameter As SqlParameter         ' Holds the current parameter object
        Dim astrPredicate As New List(Of String)() ' Formats the query

        Try
            ' Build our query command:
            strCommand = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE]" & _
                ", [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED]" & _
                ", [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE]" & _
                ", [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE]" & _
                ", [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV]" & _
                ", [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER]" & _
                ", [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION]" & _
                ", [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS]" & _
                ", [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt]" & _
                ", [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
                " FROM [TRANSL]"

            ' Build the WHERE clause if required:
            For Each spParameter In aspParams
                ' We only support named parameters:
                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try and reaches the caller wrapped in an
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                If TypeOf spParameter.Value Is String Then
                    ' Only String values get LIKE, so % and _ in them are wildcards. Any other
                    ' value, DBNull.Value included, is compared with = on the next branch.
                    astrPredicate.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    astrPredicate.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter

            ' Finish the command:
            If astrPredicate.Count > 0 Then
                ' All predicates, LIKE and =, must match together. With no parameters every row is
                ' returned.
                strCommand &= " WHERE " & _
                    Join(astrPredicate.ToArray(), " AND ")
            End If

            ' Retrieve the populated data:
            Using cmSelect As New SqlCommand(strCommand, scConnection, stTransaction)
                ' Add the parameter to the Command object.
                cmSelect.Parameters.AddRange(aspParams)
                Using daTable As New SqlDataAdapter(cmSelect)
                    dtTRANSL = New clsDtTRANSL()
                    ' Wildcard filters can match many rows, and all of them are loaded into
                    ' memory. An empty result gives an empty table.
                    daTable.Fill(dtTRANSL)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Alwasy check here to avoid catching ThreadAbort exception when called within
            ' the context of the web server (e.g., Response.Redirect  will abort the current 
            ' thread, raising this exception).
            Throw
        Catch ex As Exception
            ' Throw an error from here - let's know which function had the problem:
            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Return to caller:
        Return dtTRANSL

    End Function

#End Region

End Class
