' Reads rows of the PRODUCT table into a typed data set, a typed table or a single typed row. Each
' method starts from the same fixed SELECT of named columns. Methods that take SqlParameter
' objects turn each parameter name, minus its '@', into a column predicate and join the predicates
' with AND. The data-set methods open and close their own connection from g_strConnectionString,
' while the row and table methods run on a connection the caller passes in. Any failure other than
' a thread abort comes back as an ApplicationException that keeps the original as its
' InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbPRODUCT

  Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlParameter) As clsDsPRODUCT

    ' The Try also covers building the SQL, so the '@' check below is rethrown through the general
    ' Catch with the same wrapping as a database error.
    Try
      Dim strSQL As String
      Dim sltParam As SqlParameter
      ' Holds one predicate per parameter, in the order the caller passed them.
      Dim lstWhere As New List(Of String)


      ' Fill matches result columns to the typed table's columns by name. A column added to the
      ' table must be added to this list, which is repeated in every method here.
      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      ' Each parameter's name doubles as the column name, so it must be spelled exactly as a
      ' PRODUCT column, with a leading '@'.
      For Each sltParam In aspParams
        ' Trim removes '@' from both ends, so "@BRAND" becomes [BRAND]. The name goes into the SQL
        ' text as it stands, which means a name that is not a column fails only when the query
        ' runs.
        If Not sltParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sltParam.ParameterName)
        ' The test is on the runtime Value, not on SqlDbType. Nothing and DBNull values are not
        ' Strings, so they take the = branch.
        If TypeOf sltParam.Value Is String Then
          lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] LIKE " & sltParam.ParameterName)
        Else
          lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] = " & sltParam.ParameterName)
        End If
      Next

      ' An empty list adds no WHERE clause, so every row is selected.
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The connection string is read from the global at each call, not cached by this class.
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' These are the caller's own parameter objects. SqlClient lets a parameter belong to
          ' only one command's collection at a time, so callers should pass new SqlParameter
          ' objects on each call.
          scCommand.Parameters.AddRange(aspParams)

          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' The function result is assigned before Fill runs. If Fill throws, the Catch below
            ' replaces that result with an exception.
            GetDataSetLike = New clsDsPRODUCT
            ' Rows go into the data set's table named "PRODUCT". If nothing matches, the caller
            ' gets a data set whose table has zero rows rather than Nothing.
            sdaAdapter.Fill(GetDataSetLike, "PRODUCT")
          End Using
        End Using

        ' Closing here is redundant with the Dispose at End Using, but harmless, because closing a
        ' connection twice does not throw.
        scConnection.Close()
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      ' Wrapping keeps the original exception as InnerException and copies its message. A check
      ' failure above therefore arrives nested inside a second ApplicationException.
      Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function


  ''' <summary>
  ''' Same filtering as GetDataSetLike, plus an optional sort. strOrderBy is checked and then pasted
  ''' into the SQL, because ORDER BY cannot take a parameter. Pass Nothing or a blank string for no
  ''' sort.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsPRODUCT

    Try
      Dim strSQL As String
      Dim sltParam As SqlParameter
      Dim lstWhere As New List(Of String)


      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      For Each sltParam In aspParams
        If Not sltParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sltParam.ParameterName)
        If TypeOf sltParam.Value Is String Then
          lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] LIKE " & sltParam.ParameterName)
        Else
          lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] = " & sltParam.ParameterName)
        End If
      Next

      ' The sort is appended after the WHERE clause, so the SQL order is SELECT, WHERE, ORDER BY.
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      ' Only column names, commas and sort directions are accepted in the ORDER BY clause.
      If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      ' A Nothing strOrderBy skips the pattern check. An all-space string passes the check because
      ' every part of the pattern is optional, and it is then skipped here. For example,
      ' "ITEM_CODE, [DESC] desc" passes case-insensitively and appends ORDER BY ITEM_CODE, [DESC]
      ' desc, while "LEN(ITEM_CODE)" is rejected because parentheses are outside the pattern.
      If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' As in GetDataSetLike, the parameter objects become owned by this command's collection.
          scCommand.Parameters.AddRange(aspParams)

          Using sdaAdapter As New SqlDataAdapter(scCommand)

            GetDataSetLikeSort = New clsDsPRODUCT
            ' Fill keeps the server's row order, so the table's rows follow the ORDER BY.
            sdaAdapter.Fill(GetDataSetLikeSort, "PRODUCT")
          End Using
        End Using

        scConnection.Close()
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      ' A rejected sort expression is thrown inside the Try, so it reaches the caller wrapped in
      ' this ApplicationException.
      Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function


  ''' <summary>
  ''' Takes no filter: returns every PRODUCT row in a new typed data set. A call with no arguments
  ''' picks this overload over the ParamArray one.
  ''' </summary>
  Friend Shared Function GetRecord() As clsDsPRODUCT

    Try
      Dim strSQL As String

      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      ' Opens its own connection, so the caller needs no open connection for this method.
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSQL, scConnection)

          Using sdaAdapter As New SqlDataAdapter(scCommand)

            GetRecord = New clsDsPRODUCT
            ' An empty table gives a data set with a zero-row PRODUCT table.
            sdaAdapter.Fill(GetRecord, "PRODUCT")
          End Using
        End Using

        scConnection.Close()
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function

  ''' <summary>
  ''' Every parameter is compared with =, whatever its type. A string such as "AB%" therefore
  ''' matches only rows whose value is literally AB%, unlike GetRecordLike and GetDataSetLike, which
  ''' would treat '%' as a wildcard.
  ''' </summary>
  Friend Shared Function GetRecord(ParamArray aspParams() As SqlParameter) As clsDsPRODUCT

    Try
      Dim strSQL As String
      Dim sltParam As SqlParameter
      Dim lstWhere As New List(Of String)


      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      For Each sltParam In aspParams
        If Not sltParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sltParam.ParameterName)
        ' No type test here: strings, numbers and dates all produce [column] = @column.
        lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] = " & sltParam.ParameterName)
      Next

      ' Several parameters narrow the result together. For example, @COMPANY_ID = 1 and @ID = 7
      ' keep only rows meeting both.
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' The parameter objects join this command's collection, so they should not be reused in
          ' another call.
          scCommand.Parameters.AddRange(aspParams)

          Using sdaAdapter As New SqlDataAdapter(scCommand)

            GetRecord = New clsDsPRODUCT
            sdaAdapter.Fill(GetRecord, "PRODUCT")
          End Using
        End Using

        scConnection.Close()
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function

  ''' <summary>
  ''' Builds the same LIKE-or-equals WHERE clause as GetDataSetLike and fills the same typed data
  ''' set type. Only the method name and error text differ.
  ''' </summary>
  Friend Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsPRODUCT

    Try
      Dim strSQL As String
      Dim sltParam As SqlParameter
      Dim lstWhere As New List(Of String)


      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      For Each sltParam In aspParams
        If Not sltParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sltParam.ParameterName)
        ' String values use LIKE, so wildcards in them take effect; other values must match
        ' exactly.
        If TypeOf sltParam.Value Is String Then
          lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] LIKE " & sltParam.ParameterName)
        Else
          lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] = " & sltParam.ParameterName)
        End If
      Next

      ' With no parameters, every row is returned.
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddRange(aspParams)

          Using sdaAdapter As New SqlDataAdapter(scCommand)

            GetRecordLike = New clsDsPRODUCT
            sdaAdapter.Fill(GetRecordLike, "PRODUCT")
          End Using
        End Using

        scConnection.Close()
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function


  ''' <summary>
  ''' Runs on the caller's connection and returns the first PRODUCT row, or Nothing if the table is
  ''' empty. Fill opens a closed connection and closes it again, but leaves an already-open one
  ''' open. With no ORDER BY, which row comes first is up to the server.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrPRODUCT

    ' Presetting Nothing means an empty result returns Nothing instead of raising an error.
    GetDataRow = Nothing
    Try
      Dim strSQL As String
      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      ' The connection is not wrapped in Using here, so it stays the caller's to close and
      ' dispose.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          ' Every row is fetched into this table, even though only the first is returned.
          Using dtPRODUCT As New clsDtPRODUCT
            sdaAdapter.Fill(dtPRODUCT)
            ' The cast relies on clsDtPRODUCT producing clsDrPRODUCT rows. The returned row still
            ' belongs to dtPRODUCT after the Using ends, so its columns can still be read.
            If dtPRODUCT.Rows.Count > 0 Then _
             GetDataRow = DirectCast(dtPRODUCT.Rows(0), clsDrPRODUCT)
          End Using
        End Using
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function

  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDrPRODUCT

    GetDataRow = Nothing
    Try
      Dim strSQL As String
      Dim sltParam As SqlParameter
      Dim lstWhere As New List(Of String)


      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      For Each sltParam In aspParams
        If Not sltParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sltParam.ParameterName)
        ' Strings are compared with = here too, so '%' in a value is matched literally.
        lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] = " & sltParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSQL, scConnection)
        ' The caller's connection may be open or closed; Fill handles both, as described for the
        ' overload above.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtPRODUCT As New clsDtPRODUCT
            sdaAdapter.Fill(dtPRODUCT)
            ' Zero matches leave the result as the Nothing set before the Try.
            If dtPRODUCT.Rows.Count > 0 Then _
             GetDataRow = DirectCast(dtPRODUCT.Rows(0), clsDrPRODUCT)
          End Using
        End Using
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function

  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDrPRODUCT

    GetDataRowLike = Nothing
    Try
      Dim strSQL As String
      Dim sltParam As SqlParameter
      Dim lstWhere As New List(Of String)


      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      For Each sltParam In aspParams
        If Not sltParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sltParam.ParameterName)
        If TypeOf sltParam.Value Is String Then
          ' Only a String Value makes LIKE; numbers, dates and DBNull use =.
          lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] LIKE " & sltParam.ParameterName)
        Else
          lstWhere.Add("[" & sltParam.ParameterName.Trim("@"c) & "] = " & sltParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtPRODUCT As New clsDtPRODUCT
            sdaAdapter.Fill(dtPRODUCT)
            ' Several rows may match a LIKE pattern; the rest are discarded here with the table.
            If dtPRODUCT.Rows.Count > 0 Then _
             GetDataRowLike = DirectCast(dtPRODUCT.Rows(0), clsDrPRODUCT)
          End Using
        End Using
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function


  ''' <summary>
  ''' Loads every PRODUCT row into a new typed table on the caller's connection. The table is
  ''' returned, not disposed, and has zero rows when PRODUCT is empty.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtPRODUCT

    Try
      Dim strSQL As String
      strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

      Using scCommand As New SqlCommand(strSQL, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          ' Created inside the Using blocks, so it outlives the command and adapter that filled
          ' it.
          GetDataTable = New clsDtPRODUCT
          sdaAdapter.Fill(GetDataTable)
        End Using
      End Using

    Catch exError As System.Threading.ThreadAbortException
      ' Asp.Net response.redirect throws a ThreadAbort exception in order to stop processing.
      Throw

    Catch exError As Exception
      ' The caller's connection is left as it was found, since Fill restores a closed connection
      ' to closed.
      Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)
    End Try

  End Function

End Class
