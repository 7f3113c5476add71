' Builds and runs SELECT queries against the TRANSL table and returns the rows as a new typed
' DataTable (clsDtTRANSL) or a typed DataSet (clsDsTRANSL). Each method follows the same path:
' start from a fixed column list, optionally add a WHERE clause built from the names of the
' SqlParameters passed in, optionally append a caller-supplied ORDER BY, then let a SqlDataAdapter
' fill the result using the caller's connection and transaction. No state is shared between calls,
' so the methods can be called in any order. Any failure except a thread abort is rethrown as an
' ApplicationException that wraps the original error.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
#Const bDbTRACE = False
Partial Friend NotInheritable Class clsDbTRANSL

#Region " Database methods "

    '**
    '* Routines to manage the database.
    '**

    '**
    '* GetDataTableLikeSort gets a DataTable of all records
    '* meeting the criteria passed in aspParams, sorted by strOrderBy.
    '* If the passed value of the parameter is a string
    '* the WHERE clause for that element uses LIKE in the SELECT,
    '* otherwise = is used.
    '* NOTES: 1. A parameter named @x generates a filter on the column named [X].
    '*        2. SqlParameter.Value may not be NULL. DBNull.Value is handled correctly.
    '**
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDtTRANSL
        ' sSQL is built in a fixed order: the SELECT, then an optional WHERE, then the ORDER BY.
        ' SQL requires WHERE to come before ORDER BY, so these steps cannot be swapped.
        Dim sSQL As String
        ' rv is only assigned inside the inner Using block. Every failure path leaves through a
        ' Throw, so the Return at the end only ever hands back a filled table.
        Dim rv As clsDtTRANSL
        Dim sp As SqlParameter

        Try
            ' asCriteria holds one condition per parameter, and the conditions are joined with AND
            ' later. If no parameters are passed the list stays empty, no WHERE is added, and
            ' every row is returned.
            Dim asCriteria As New List(Of String)
            ' The columns are named explicitly rather than with *, so the result columns arrive
            ' under these names and the adapter can match them by name to the typed table's
            ' columns.
            sSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            ' When no parameters are passed, the ParamArray is an empty array and this loop does
            ' not run.
            For Each sp In aspParams
                ' The '@' check runs for each parameter before any SQL is sent. A bad name throws
                ' inside the Try, so the outer Catch wraps it a second time and the caller sees
                ' both messages.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            sp.ParameterName)
                End If
                ' The operator depends on the runtime type of Value. A String gives LIKE; anything
                ' else, including DBNull.Value or a number, gives =. For example, @DESC = "BRAKE%"
                ' yields [DESC] LIKE @DESC, while @PERIOD = 3 yields [PERIOD] = @PERIOD.
                If TypeOf sp.Value Is String Then
                    ' Trim strips '@' from both ends, so "@DESC" becomes the column [DESC]. The
                    ' placeholder keeps the full name so it binds to this same SqlParameter. The
                    ' value is sent as a parameter, not pasted into the text, so any % or _ it
                    ' contains act as LIKE wildcards.
                    asCriteria.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    asCriteria.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' This guard stops the query from ending in a bare " WHERE ", which the server would
            ' reject.
            If asCriteria.Count > 0 Then
                ' Example: with @COMPANY_ID = 1 and @DESC = "OIL%", the text becomes " WHERE
                ' [COMPANY_ID] = @COMPANY_ID AND [DESC] LIKE @DESC".
                sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If
            ' strOrderBy is appended verbatim, so it can list several columns, such as
            ' "[POST_DATE] DESC, [RECNUM]". An empty string leaves "ORDER BY " with nothing after
            ' it; the server rejects that, and the error reaches the caller wrapped in an
            ' ApplicationException.
            sSQL &= " ORDER BY " & strOrderBy
            ' stTransaction may be Nothing. When it is given, it must belong to scConnection, and
            ' the SELECT then runs inside that transaction and sees its uncommitted changes.
            Using scmd As New SqlCommand(sSQL, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are added to the command, so their names
                ' must match the placeholders written into the WHERE text above.
                scmd.Parameters.AddRange(aspParams)
                Using sda As New SqlDataAdapter(scmd)
                    rv = New clsDtTRANSL()
                    ' Fill opens scConnection if it is closed and closes it again afterwards; a
                    ' connection that is already open is left open. The rows go into the newly
                    ' created clsDtTRANSL.
                    sda.Fill(rv)
                End Using
            End Using
        Catch tex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so it is not caught by the general Catch below
            ' and turned into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure is wrapped: the original message is added to the text and the
            ' original exception is kept as InnerException, so the server's error details are not
            ' lost.
            Throw New ApplicationException( _
                "clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & _
                ex.Message, _
                ex)
        End Try
        Return rv

    End Function 'GetDataTableLikeSort


    '**
    '* GetDataSet retrieves a DataSet containing a single DataTable
    '* containing all records.
    '**
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction _
            ) As clsDsTRANSL
        Dim sSQL As String
        Dim rv As clsDsTRANSL

        Try
            ' With no WHERE and no ORDER BY, every row of TRANSL is returned in whatever order the
            ' server chooses.
            sSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            Using scmd As New SqlCommand(sSQL, scConnection, stTransaction)
                Using sda As New SqlDataAdapter(scmd)
                    rv = New clsDsTRANSL()
                    ' The name "TRANSL" makes Fill put the rows into the DataSet table of that
                    ' name instead of a default table named "Table".
                    sda.Fill(rv, "TRANSL")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            ' Rethrown as-is for the same reason as in the other methods, so the abort keeps its
            ' own type.
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & _
                ex.Message, _
                ex)
        End Try
        Return rv

    End Function 'GetDataSet


    ''' <summary>
    ''' GetDataSetSort returns every TRANSL row, unfiltered, ordered by strOrderBy, in the TRANSL
    ''' table of a new clsDsTRANSL.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction _
            ) As clsDsTRANSL
        Dim sSQL As String
        Dim rv As clsDsTRANSL

        Try
            ' There is no WHERE here, so the ORDER BY is attached directly to the SELECT.
            ' strOrderBy is used verbatim, just as in GetDataTableLikeSort.
            sSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL] ORDER BY " & strOrderBy
            Using scmd As New SqlCommand(sSQL, scConnection, stTransaction)
                Using sda As New SqlDataAdapter(scmd)
                    rv = New clsDsTRANSL()
                    ' Each call creates a new DataSet, so repeated calls never add to rows
                    ' returned earlier.
                    sda.Fill(rv, "TRANSL")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapped message names GetDataSet even though it is raised from this method, so
            ' look at the stack trace rather than the text to find where the failure happened.
            Throw New ApplicationException( _
                "clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & _
                ex.Message, _
                ex)
        End Try
        Return rv

    End Function 'GetDataSetSort


    '**
    '* GetDataSet retrieves a DataSet containing a single DataTable
    '* containing all records meeting the criteria passed in
    '* aspParams.
    '* NOTES: 1. A parameter named @X generates a filter on the column named [X].
    '*        2. SqlParameter.Value may not be NULL. DBNull.Value is handled correctly.
    '**
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDsTRANSL
        Dim sSQL As String
        Dim rv As clsDsTRANSL
        Dim sp As SqlParameter

        Try
            ' Unlike the Like variants, this overload always filters with =, whatever the value
            ' type.
            Dim asCriteria As New List(Of String)
            sSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            ' Parameters are handled in the order passed, and that order decides the order of the
            ' AND terms.
            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            sp.ParameterName)
                End If
                ' A String value is also compared with =, so @DESC = "BRAKE%" matches only rows
                ' whose DESC is literally BRAKE%, with the % taken as an ordinary character.
                asCriteria.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                        sp.ParameterName)
            Next
            ' With an empty ParamArray this overload returns the same rows as the parameterless
            ' GetDataSet.
            If asCriteria.Count > 0 Then
                sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If
            ' The command text now includes the placeholders, so the parameters added next must
            ' carry exactly those names.
            Using scmd As New SqlCommand(sSQL, scConnection, stTransaction)
                scmd.Parameters.AddRange(aspParams)
                Using sda As New SqlDataAdapter(scmd)
                    rv = New clsDsTRANSL()
                    ' The rows land in the TRANSL table of the new DataSet, just as in the
                    ' parameterless overload.
                    sda.Fill(rv, "TRANSL")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            ' Abort passed through untouched.
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & _
                ex.Message, _
                ex)
        End Try
        ' Reached only after a successful Fill; every failure above leaves through a Throw.
        Return rv

    End Function 'GetDataSet


    ''' <summary>
    ''' GetDataSetSort with parameters combines the exact-match filter of GetDataSet with the ORDER
    ''' BY of the sorted variant.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDsTRANSL
        Dim sSQL As String
        Dim rv As clsDsTRANSL
        Dim sp As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            sSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            ' Each parameter is checked and turned into a condition before the ORDER BY is
            ' appended, which keeps the WHERE clause ahead of it.
            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            sp.ParameterName)
                End If
                ' = is used for every value type here, so strings match exactly and are not
                ' treated as patterns.
                asCriteria.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & _
                        sp.ParameterName)
            Next
            ' Without criteria, the ORDER BY follows the FROM clause directly.
            If asCriteria.Count > 0 Then
                sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If
            ' Example: with @COMPANY_ID and strOrderBy "[RECNUM]", the query ends "WHERE
            ' [COMPANY_ID] = @COMPANY_ID ORDER BY [RECNUM]".
            sSQL &= " ORDER BY " & strOrderBy
            Using scmd As New SqlCommand(sSQL, scConnection, stTransaction)
                ' The parameters are added after the full text is built; the command binds them by
                ' name, not by position.
                scmd.Parameters.AddRange(aspParams)
                Using sda As New SqlDataAdapter(scmd)
                    rv = New clsDsTRANSL()
                    ' A new clsDsTRANSL is created for each call, so the caller owns the result.
                    sda.Fill(rv, "TRANSL")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            ' Abort passed through unwrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & _
                ex.Message, _
                ex)
        End Try
        ' The value returned is always a DataSet filled by this call.
        Return rv

    End Function 'GetDataSetSort


    '**
    '* GetDataSet retrieves a DataSet containing a single DataTable
    '* containing all records meeting the criteria passed in
    '* aspParams.
    '* If the passed value of the parameter is a string
    '* the WHERE clause for that element uses LIKE in the SELECT,
    '* otherwise = is used.
    '* NOTES: 1. A parameter named @x generates a filter on the column named [X].
    '*        2. SqlParameter.Value may not be NULL. DBNull.Value is handled correctly.
    '**
    Friend Shared Function GetDataSetLike( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDsTRANSL
        Dim sSQL As String
        Dim rv As clsDsTRANSL
        Dim sp As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            ' Same column list and SELECT as the other queries; only the WHERE differs.
            sSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            ' The '@' check happens before any condition is used, so one bad name stops the whole
            ' query from running.
            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            sp.ParameterName)
                End If
                ' String values get LIKE and all others get =, so one call can mix pattern and
                ' exact conditions, for example [DESC] LIKE @DESC AND [YEAR] = @YEAR.
                If TypeOf sp.Value Is String Then
                    asCriteria.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    asCriteria.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' With no parameters this returns every row, just like the parameterless GetDataSet.
            If asCriteria.Count > 0 Then
                sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If
            Using scmd As New SqlCommand(sSQL, scConnection, stTransaction)
                ' The parameters are attached to this command; their values are sent separately
                ' from the SQL text.
                scmd.Parameters.AddRange(aspParams)
                Using sda As New SqlDataAdapter(scmd)
                    rv = New clsDsTRANSL()
                    ' Rows go into the DataSet's TRANSL table; the connection is opened and closed
                    ' by Fill only if it was closed beforehand.
                    sda.Fill(rv, "TRANSL")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            ' Abort rethrown unchanged.
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & _
                ex.Message, _
                ex)
        End Try
        Return rv

    End Function 'GetDataSetLike


    ''' <summary>
    ''' GetDataSetLikeSort returns the same rows and order as GetDataTableLikeSort, but in the
    ''' TRANSL table of a new clsDsTRANSL instead of a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDsTRANSL
        Dim sSQL As String
        Dim rv As clsDsTRANSL
        Dim sp As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            sSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            sp.ParameterName)
                End If
                ' The operator follows the runtime type of Value, as in the other Like variants:
                ' String gives LIKE, anything else gives =.
                If TypeOf sp.Value Is String Then
                    asCriteria.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    asCriteria.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If asCriteria.Count > 0 Then
                sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If
            ' The sort is appended after the WHERE. An empty strOrderBy produces SQL the server
            ' rejects.
            sSQL &= " ORDER BY " & strOrderBy
            Using scmd As New SqlCommand(sSQL, scConnection, stTransaction)
                scmd.Parameters.AddRange(aspParams)
                Using sda As New SqlDataAdapter(scmd)
                    rv = New clsDsTRANSL()
                    ' Filling by table name keeps the typed table's schema and puts the rows in
                    ' it.
                    sda.Fill(rv, "TRANSL")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            ' Abort passed through.
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbTRANSL.GetDataSet: Error retrieving data from table ""TRANSL"": " & _
                ex.Message, _
                ex)
        End Try
        Return rv

    End Function 'GetDataSetLikeSort


    '**
    '* GetRecord retrieves a DataSet containing a single DataTable
    '* containing all records.
    '**
    Friend Shared Function GetRecord( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction _
            ) As clsDsTRANSL
        Dim sSQL As String
        Dim rv As clsDsTRANSL

        Try
            ' GetRecord's query has no WHERE and no parameters, so it returns every row of TRANSL,
            ' exactly like the parameterless GetDataSet.
            sSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            Using scmd As New SqlCommand(sSQL, scConnection, stTransaction)
                Using sda As New SqlDataAdapter(scmd)
                    rv = New clsDsTRANSL()
                    ' Rows are filled into the TRANSL table of a new DataSet.
                    sda.Fill(rv, "TRANSL")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' This is the only wrapped message here that names its own method, GetRecord.
            Throw New ApplicationException( _
                "clsDbTRANSL.GetRecord: Error retrieving data from table ""TRANSL"": " & _
                ex.Message, _
                ex)
        End Try
        ' Returns a DataSet filled with every row, or with no rows if the table is empty; it never
        ' returns Nothing.
        Return rv

    End Function 'GetRecord

#End Region 'Database methods

End Class
