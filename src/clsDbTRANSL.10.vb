' Reads rows of the TRANSL table into typed ADO.NET containers, either the table type clsDtTRANSL
' or the data set type clsDsTRANSL. Each shared method starts from the same fixed SELECT column
' list and turns the names of the SqlParameter objects it is given into AND-joined WHERE
' conditions. The Sort variants also check the sort text against a pattern before appending it as
' an ORDER BY. The Like variants compare string values with LIKE and every other value with =.
' Each query runs through a SqlDataAdapter on the caller's connection, and any failure except
' ThreadAbortException comes back as an ApplicationException whose InnerException is the original
' error.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbTRANSL

  Friend Shared Function GetDataTable( _
      scConnection As SqlConnection, _
      ParamArray aspParams() As SqlParameter) _
      As clsDtTRANSL

    ' The Try also covers the name check, so the ApplicationException thrown for a bad name is
    ' caught by the general handler below. It is rethrown wrapped, with its text after the
    ' method's own prefix.
    Try

      ' Return all records
      Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

      ' Add WHERE clause to retrieve specified record
      Dim strConditionSeparator As String = " WHERE "
      ' With zero parameters the loop does nothing and the SQL has no WHERE. A Nothing entry in
      ' the array fails on ParameterName with a NullReferenceException, which the handler below
      ' wraps.
      For Each spParam As SqlParameter In aspParams
        ' Without this check, a name such as COMPANY_ID would yield "[COMPANY_ID] = COMPANY_ID",
        ' comparing the column with itself instead of with the bound value.
        If Not spParam.ParameterName.StartsWith("@") _
            Then Throw New ApplicationException( _
                "Parameter name missing leading '@'. Parameter: " _
                & spParam.ParameterName)
        ' Trim removes '@' from both ends of the name, so "@PERIOD" supplies the column [PERIOD],
        ' while the untrimmed "@PERIOD" stays as the placeholder bound to the parameter's value.
        strSQL &= strConditionSeparator _
            & "[" & spParam.ParameterName.Trim("@"c) _
            & "] = " & spParam.ParameterName
        ' The first condition gets " WHERE " and every later one " AND ", so the conditions are
        ' always combined as a conjunction.
        strConditionSeparator = " AND "
      Next spParam

      ' The two Using blocks dispose the command and the adapter even when Return or an exception
      ' leaves them early.
      Using cmdTransactionData As New SqlCommand( _
          strSQL, scConnection)
        ' The same objects whose names went into the WHERE text are bound here. ADO.NET lets a
        ' SqlParameter belong to only one parameter collection at a time, so callers need fresh
        ' parameter objects for each call.
        cmdTransactionData.Parameters.AddRange(aspParams)
        Using sdaTransactionData As New SqlDataAdapter( _
            cmdTransactionData)

          ' Load the dataset with the schema for the table to
          ' read.  This is necessary here to ensure that the
          ' DataTable is the correct type, in order to bind
          ' it to the grid and allow the grid to determine the
          ' column types automatically to allow sorting. It
          ' also ensures that all columns are selected by
          ' default, which is desirable in most cases.
          Dim dtTransactionData As New clsDtTRANSL
          ' Fill opens the connection if it is closed and closes it again afterwards, but it
          ' leaves an already open connection open, so the caller controls the connection's
          ' lifetime.
          sdaTransactionData.Fill(dtTransactionData)

          ' Returning inside both Using blocks still disposes the adapter and command first. The
          ' filled DataTable is disconnected and does not depend on them.
          Return dtTransactionData

        End Using
      End Using

    Catch eExcept As System.Threading.ThreadAbortException
      ' Do not obscure ThreadAbortException.
      Throw

    Catch eExcept As Exception
      ' Keeping the original as InnerException lets callers handle bad names, SQL errors and
      ' connection failures as one exception type without losing the cause.
      Throw New ApplicationException( _
          "clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " _
          & eExcept.Message, eExcept)

    End Try

  End Function
  ''' <summary>
  ''' Filters the same way as GetDataTable and appends strOrderBy as an ORDER BY clause. strOrderBy
  ''' comes first in the parameter list because a ParamArray must be the last parameter.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
      strOrderBy As String, _
      scConnection As SqlConnection, _
      ParamArray aspParams() As SqlParameter) _
      As clsDtTRANSL

    Try

      ' Return all records
      Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

      ' Add WHERE clause to retrieve specified record
      Dim strConditionSeparator As String = " WHERE "
      ' The WHERE text is complete before the sort text is added, so an ORDER BY always follows
      ' the conditions, as SQL requires.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") _
            Then Throw New ApplicationException( _
                "Parameter name missing leading '@'. Parameter: " _
                & spParam.ParameterName)
        strSQL &= strConditionSeparator _
            & "[" & spParam.ParameterName.Trim("@"c) _
            & "] = " & spParam.ParameterName
        strConditionSeparator = " AND "
      Next spParam

      ' Sort text may only hold column names separated by commas, each optionally followed by
      ' ASC or DESC. "[POST_DATE] DESC, [RECNUM]" passes, but a quote, semicolon, parenthesis,
      ' hyphen or other word throws.
      If strOrderBy IsNot Nothing AndAlso _
          Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) _
          Then Throw New ApplicationException( _
              "Invalid sort order: " & strOrderBy)
      ' Nothing or an empty sort text adds no ORDER BY, so the rows come back unsorted.
      If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

      ' With one parameter and a sort, the finished text has the form "SELECT ... FROM [TRANSL]
      ' WHERE [BRANCH_ID] = @BRANCH_ID ORDER BY [POST_DATE] DESC".
      Using cmdTransactionData As New SqlCommand( _
          strSQL, scConnection)
        cmdTransactionData.Parameters.AddRange(aspParams)
        Using sdaTransactionData As New SqlDataAdapter( _
            cmdTransactionData)

          ' Load the dataset with the schema for the table to
          ' read.  This is necessary here to ensure that the
          ' DataTable is the correct type, in order to bind
          ' it to the grid and allow the grid to determine the
          ' column types automatically to allow sorting. It
          ' also ensures that all columns are selected by
          ' default, which is desirable in most cases.
          Dim dtTransactionData As New clsDtTRANSL
          sdaTransactionData.Fill(dtTransactionData)

          Return dtTransactionData

        End Using
      End Using

    Catch eExcept As System.Threading.ThreadAbortException
      ' Do not obscure ThreadAbortException.
      Throw

    Catch eExcept As Exception
      Throw New ApplicationException( _
          "clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " _
          & eExcept.Message, eExcept)

    End Try

  End Function

  Friend Shared Function GetDataTableLike( _
      scConnection As SqlConnection, _
      ParamArray aspParams() As SqlParameter) _
      As clsDtTRANSL

    Try

      ' Return all records
      Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

      ' Add WHERE clause to retrieve specified record
      Dim strConditionSeparator As String = " WHERE "
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") _
            Then Throw New ApplicationException( _
                "Parameter name missing leading '@'. Parameter: " _
                & spParam.ParameterName)

        ' The choice rests on the runtime type of Value, not on SqlDbType. A parameter whose Value
        ' is Nothing or DBNull is not a String, so it takes the = branch.
        If TypeOf spParam.Value Is String Then
          strSQL &= strConditionSeparator _
              & "[" & spParam.ParameterName.Trim("@"c) _
              & "] LIKE " & spParam.ParameterName
        Else
          ' Under SQL Server's default ANSI_NULLS setting, "= @X" with a DBNull value matches no
          ' rows, so a NULL column cannot be found through this branch.
          strSQL &= strConditionSeparator _
              & "[" & spParam.ParameterName.Trim("@"c) _
              & "] = " & spParam.ParameterName
        End If
        strConditionSeparator = " AND "
      Next spParam

      Using cmdTransactionData As New SqlCommand( _
          strSQL, scConnection)
        ' Values are bound as given, with no escaping, so a literal % or _ in the searched text
        ' also acts as a LIKE wildcard.
        cmdTransactionData.Parameters.AddRange(aspParams)
        Using sdaTransactionData As New SqlDataAdapter( _
            cmdTransactionData)

          ' Load the dataset with the schema for the table to
          ' read.  This is necessary here to ensure that the
          ' DataTable is the correct type, in order to bind
          ' it to the grid and allow the grid to determine the
          ' column types automatically to allow sorting. It
          ' also ensures that all columns are selected by
          ' default, which is desirable in most cases.
          Dim dtTransactionData As New clsDtTRANSL
          ' Each call loads its rows into a new clsDtTRANSL, so the results of separate calls
          ' never share rows.
          sdaTransactionData.Fill(dtTransactionData)

          Return dtTransactionData

        End Using
      End Using

    Catch eExcept As System.Threading.ThreadAbortException
      ' Do not obscure ThreadAbortException.
      Throw

    Catch eExcept As Exception
      Throw New ApplicationException( _
          "clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " _
          & eExcept.Message, eExcept)

    End Try

  End Function
  ''' <summary>
  ''' Combines the LIKE-or-equals conditions of GetDataTableLike with the checked ORDER BY of
  ''' GetDataTableSort. Here too, strOrderBy precedes the ParamArray.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort( _
      strOrderBy As String, _
      scConnection As SqlConnection, _
      ParamArray aspParams() As SqlParameter) _
      As clsDtTRANSL

    Try

      ' Return all records
      Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

      ' Add WHERE clause to retrieve specified record
      Dim strConditionSeparator As String = " WHERE "
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") _
            Then Throw New ApplicationException( _
                "Parameter name missing leading '@'. Parameter: " _
                & spParam.ParameterName)

        ' For example, @DESC = "%PUMP%" and @PERIOD = 6 give "WHERE [DESC] LIKE @DESC AND [PERIOD]
        ' = @PERIOD".
        If TypeOf spParam.Value Is String Then
          strSQL &= strConditionSeparator _
              & "[" & spParam.ParameterName.Trim("@"c) _
              & "] LIKE " & spParam.ParameterName
        Else
          strSQL &= strConditionSeparator _
              & "[" & spParam.ParameterName.Trim("@"c) _
              & "] = " & spParam.ParameterName
        End If
        strConditionSeparator = " AND "
      Next spParam

      ' The check runs after the WHERE text is built but before anything is sent to the server, so
      ' a rejected sort text costs no query. The pattern allows spaces only: "   " passes and adds
      ' nothing, while a lone tab fails and throws. IgnoreCase accepts "desc", and the dotted part
      ' admits qualified names such as "T.[RECNUM]".
      If strOrderBy IsNot Nothing AndAlso _
          Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) _
          Then Throw New ApplicationException( _
              "Invalid sort order: " & strOrderBy)
      ' The sort text is appended exactly as given, so the caller's brackets and letter case reach
      ' the SQL unchanged.
      If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

      Using cmdTransactionData As New SqlCommand( _
          strSQL, scConnection)
        cmdTransactionData.Parameters.AddRange(aspParams)
        Using sdaTransactionData As New SqlDataAdapter( _
            cmdTransactionData)

          ' Load the dataset with the schema for the table to
          ' read.  This is necessary here to ensure that the
          ' DataTable is the correct type, in order to bind
          ' it to the grid and allow the grid to determine the
          ' column types automatically to allow sorting. It
          ' also ensures that all columns are selected by
          ' default, which is desirable in most cases.
          Dim dtTransactionData As New clsDtTRANSL
          sdaTransactionData.Fill(dtTransactionData)

          Return dtTransactionData

        End Using
      End Using

    Catch eExcept As System.Threading.ThreadAbortException
      ' Do not obscure ThreadAbortException.
      Throw

    Catch eExcept As Exception
      Throw New ApplicationException( _
          "clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " _
          & eExcept.Message, eExcept)

    End Try

  End Function
  ''' <summary>
  ''' Returns every TRANSL row in the typed data set clsDsTRANSL. A call with only a connection
  ''' binds to this overload rather than the ParamArray one, because Visual Basic prefers a
  ''' candidate that needs no ParamArray expansion.
  ''' </summary>
  Friend Shared Function GetDataSet( _
      scConnection As SqlConnection) _
      As clsDsTRANSL

    Try

      ' There is no WHERE step here, so the command runs with an empty parameter collection.
      Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

      Using cmdTransactionData As New SqlCommand( _
          strSQL, scConnection)
        Using sdaTransactionData As New SqlDataAdapter( _
            cmdTransactionData)

          Dim dsTransactionData As New clsDsTRANSL
          ' The table name "TRANSL" tells Fill which table of the data set receives the rows.
          ' Without it, the adapter would use its default source name "Table".
          sdaTransactionData.Fill(dsTransactionData, _
              "TRANSL")

          Return dsTransactionData

        End Using
      End Using

    Catch eExcept As System.Threading.ThreadAbortException
      ' Do not obscure ThreadAbortException.
      Throw

    Catch eExcept As Exception
      Throw New ApplicationException("clsDbTRANSL.GetDataSet: Error retrieving data " _
          & "from table ""TRANSL"": " & eExcept.Message, _
          eExcept)


    End Try

  End Function
  ''' <summary>
  ''' Returns all TRANSL rows in the typed data set, sorted by strOrderBy. With no WHERE step in
  ''' between, the sort text is validated first, before any SQL text exists.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
      strOrderBy As String, _
      scConnection As SqlConnection) _
      As clsDsTRANSL

    Try

      ' Here the sort text is checked before the SQL is built. Nothing or an empty value leaves
      ' out the ORDER BY.
      If strOrderBy IsNot Nothing AndAlso _
          Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) _
          Then Throw New ApplicationException( _
              "Invalid sort order: " & strOrderBy)

      ' The If operator adds nothing for Nothing, "" or spaces, so the SQL ends at FROM [TRANSL].
      ' Otherwise "[ENT_DATE], [RECNUM] DESC" gives "... FROM [TRANSL] ORDER BY [ENT_DATE],
      ' [RECNUM] DESC".
      Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]" _
          & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

      Using cmdTransactionData As New SqlCommand( _
          strSQL, scConnection)
        Using sdaTransactionData As New SqlDataAdapter( _
            cmdTransactionData)

          Dim dsTransactionData As New clsDsTRANSL
          sdaTransactionData.Fill(dsTransactionData, _
              "TRANSL")

          Return dsTransactionData

        End Using
      End Using

    Catch eExcept As System.Threading.ThreadAbortException
      ' Do not obscure ThreadAbortException.
      Throw

    Catch eExcept As Exception
      Throw New ApplicationException("clsDbTRANSL.GetDataSet: Error retrieving data " _
          & "from table ""TRANSL"": " & eExcept.Message, _
          eExcept)

    End Try

  End Function
  ''' <summary>
  ''' Filtered counterpart of the parameterless GetDataSet: it builds the same equality-only WHERE
  ''' as GetDataTable but fills the data set's TRANSL table. An explicitly passed empty array
  ''' reaches this overload and yields all rows.
  ''' </summary>
  Friend Shared Function GetDataSet( _
      scConnection As SqlConnection, _
      ParamArray aspParams() As SqlParameter) _
      As clsDsTRANSL

    Try

      Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

      Dim strConditionSeparator As String = " WHERE "
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") _
            Then Throw New ApplicationException( _
                "Parameter name missing leading '@'. Parameter: " _
                & spParam.ParameterName)
        ' The column name comes from the trimmed parameter name, so the '@' check above guards
        ' this overload exactly as it does in GetDataTable.
        strSQL &= strConditionSeparator _
            & "[" & spParam.ParameterName.Trim("@"c) _
            & "] = " & spParam.ParameterName
        strConditionSeparator = " AND "
      Next spParam

      Using cmdTransactionData As New SqlCommand( _
          strSQL, scConnection)
        ' As in the table methods, each SqlParameter passed here must not already belong to
        ' another command's collection.
        cmdTransactionData.Parameters.AddRange(aspParams)
        Using sdaTransactionData As New SqlDataAdapter( _
            cmdTransactionData)

          Dim dsTransactionData As New clsDsTRANSL
          ' Each call builds a new clsDsTRANSL, so a data set already returned is never refilled
          ' by a later call.
          sdaTransactionData.Fill(dsTransactionData, _
              "TRANSL")

          Return dsTransactionData

        End Using
      End Using

    Catch eExcept As System.Threading.ThreadAbortException
      ' Do not obscure ThreadAbortException.
      Throw

    Catch eExcept As Exception
      Throw New ApplicationException("clsDbTRANSL.GetDataSet: Error retrieving data " _
          & "from table ""TRANSL"": " & eExcept.Message, _
          eExcept)

    End Try

  End Function

End Class
