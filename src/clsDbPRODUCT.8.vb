' Reads rows of the PRODUCT table through ADO.NET with a set of shared query helpers. Each one
' builds the same full-column SELECT, can add a WHERE clause made from the names of the caller's
' SqlParameters, and fills a dataset, a typed table or a single row. A parameter named "@COL"
' becomes a condition on column [COL]. The Like variants use LIKE for string values and = for
' others, the exact-match variants always use =, and conditions are joined with AND.
' Dataset-returning methods run without a transaction, while the row and table methods attach the
' caller's SqlTransaction; no state is kept between calls.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region " GetDataSetLike Overloads "

  ' ** GetDataSetLike
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                    ParamArray ByVal aspParams As SqlParameter()) _
                                    As clsDsPRODUCT

    ' Declared outside the Try so it can be returned after it. It is assigned only inside the
    ' Using block, and every path that skips that assignment ends in a throw, so Nothing is never
    ' returned.
    Dim dsReturn As clsDsPRODUCT
    ' Every column name is bracketed, which lets names such as DESC that clash with SQL keywords
    ' be used. The same column list is repeated in every method here, so a schema change must be
    ' made in each copy.
    Try

      ' * Init
      Dim strSelect As String
      ' Holds one condition per parameter. With no parameters passed it stays empty and the query
      ' returns every row.
      Dim aslWhere As New List(Of String)

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Append Where
      For Each prmParam As SqlParameter In aspParams
        ' The same name serves both as the SQL placeholder and, with '@' stripped, as the column
        ' name, so the prefix is required; for example '@ITEM_CODE' yields [ITEM_CODE].
        If prmParam.ParameterName.StartsWith("@") = False Then
          ' This is thrown inside the Try, so the general handler below wraps it again, and
          ' callers find it as the InnerException of an "Error retrieving data"
          ' ApplicationException.
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              prmParam.ParameterName)
        End If
        ' The test is on the runtime type of Value: a String picks LIKE, while anything else,
        ' including DBNull or Nothing, picks =. No wildcards are added, so the caller supplies
        ' them; for example Value "BRK%" on @ITEM_CODE matches codes starting with BRK.
        If TypeOf prmParam.Value Is String Then
          ' Trim strips every '@' from both ends, so '@@X' also maps to [X], while the placeholder
          ' keeps the full name.
          aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
              "] LIKE " & prmParam.ParameterName)

        Else
          ' Numbers, dates and other non-string values must equal the column exactly.
          aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
              "] = " & prmParam.ParameterName)

        End If
      Next
      ' AND means every condition must hold. For example, @BRAND = "AC%" plus @SUPPLIER_ID = 12
      ' gives WHERE [BRAND] LIKE @BRAND AND [SUPPLIER_ID] = @SUPPLIER_ID.
      If aslWhere.Count > 0 Then
        strSelect = strSelect & " WHERE " & _
                    Join(aslWhere.ToArray, " AND ")

      End If

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection)
        ' The caller's own SqlParameter objects are added here. ADO.NET lets a parameter sit in
        ' only one collection, so pass new parameter objects on each call rather than ones already
        ' added to another command.
        cmdSql.Parameters.AddRange(aspParams)
        ' Fill opens the connection if it is closed and closes it afterwards; a connection that is
        ' already open stays open.
        Using daAdapter As New SqlDataAdapter(cmdSql)
          ' A new dataset on each call, so rows never pile up across calls.
          dsReturn = New clsDsPRODUCT
          ' Rows land in the dataset table named PRODUCT, and result columns are matched to that
          ' table's columns by name.
          daAdapter.Fill(dsReturn, "PRODUCT")

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Passes thread aborts on unwrapped. This handler must stay before the general Exception
      ' handler, which would otherwise catch them first.
      Throw

    Catch Exc As Exception
      ' Any other failure is wrapped with the table name and the original message, and the
      ' original is kept as InnerException. Examples are an unknown column taken from a parameter
      ' name or a SQL error.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetDataSet: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' Reached only after a successful Fill.
    Return dsReturn

  End Function

  ' ** GetDataSetLikeSort
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                    ParamArray ByVal aspParams As SqlParameter()) _
                                    As clsDsPRODUCT

    ' Same build-and-fill flow as GetDataSetLike, plus a sort clause after the filter.
    Dim dsReturn As clsDsPRODUCT
    Try

      ' * Init
      Dim strSelect As String
      Dim aslWhere As New List(Of String)

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Append Where
      For Each prmParam As SqlParameter In aspParams
        ' Same '@' rule as GetDataSetLike; the failure here is also wrapped by the handler below.
        If prmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              prmParam.ParameterName)
        End If
        ' String values get LIKE and others get =, exactly as in GetDataSetLike.
        If TypeOf prmParam.Value Is String Then
          aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
              "] LIKE " & prmParam.ParameterName)

        Else
          aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
              "] = " & prmParam.ParameterName)

        End If
      Next
      ' The filter is appended before ORDER BY, as SQL requires. strOrderBy is then added
      ' verbatim, so it must be a valid sort list such as "[ITEM_CODE] DESC, [ID]". An empty
      ' string leaves a bare ORDER BY that fails at the server and comes back as an
      ' ApplicationException.
      If aslWhere.Count > 0 Then
        strSelect = strSelect & " WHERE " & _
                    Join(aslWhere.ToArray, " AND ")

      End If
      ' * Append order by 
      strSelect = strSelect & " ORDER BY " & strOrderBy

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection)
        ' The parameters only fill the WHERE placeholders; strOrderBy is never parameterised.
        cmdSql.Parameters.AddRange(aspParams)
        Using daAdapter As New SqlDataAdapter(cmdSql)
          dsReturn = New clsDsPRODUCT
          ' Rows arrive in the order the sort clause gives.
          daAdapter.Fill(dsReturn, "PRODUCT")

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Kept ahead of the general handler so aborts stay unwrapped.
      Throw

    Catch Exc As Exception
      ' Sort-clause errors surface here too, carrying the server's message.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetDataSet: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' Assigned only on the success path.
    Return dsReturn

  End Function

#End Region

#Region " GetRecord Overloads "

  ' ** GetRecord: all records, no parameters
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection) As clsDsPRODUCT

    ' Returns every PRODUCT row, with no filter and no transaction.
    Dim dsReturn As clsDsPRODUCT
    Try

      ' * Init
      Dim strSelect As String

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection)
        ' The command runs on the bare connection. If that connection has a pending local
        ' transaction, SqlClient refuses to run a command that is not enlisted in it.
        Using daAdapter As New SqlDataAdapter(cmdSql)
          dsReturn = New clsDsPRODUCT
          ' The whole table is loaded into memory in one Fill.
          daAdapter.Fill(dsReturn, "PRODUCT")

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Aborts propagate as they are.
      Throw

    Catch Exc As Exception
      ' Wraps failures with this method's prefix and keeps the cause as InnerException.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetRecord: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' Holds the filled dataset.
    Return dsReturn

  End Function

  ' ** GetRecord: matching records
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                    ParamArray ByVal aspParams As SqlParameter()) _
                                    As clsDsPRODUCT

    ' Unlike the Like overloads, every parameter becomes an equality test, so a string value
    ' containing % is compared literally.
    Dim dsReturn As clsDsPRODUCT
    Try

      ' * Init
      Dim strSelect As String
      Dim aslWhere As New List(Of String)

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Append Where
      For Each prmParam As SqlParameter In aspParams
        ' Names without '@' are rejected before any SQL is sent.
        If prmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              prmParam.ParameterName)
        End If
        ' No type check here: strings, numbers and DBNull all get =.
        aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
            "] = " & prmParam.ParameterName)

      Next
      ' No parameters means no WHERE, which gives the same result as the parameterless overload.
      If aslWhere.Count > 0 Then
        strSelect = strSelect & " WHERE " & _
                    Join(aslWhere.ToArray, " AND ")

      End If

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection)
        ' Each parameter object must not already belong to another command's collection.
        cmdSql.Parameters.AddRange(aspParams)
        Using daAdapter As New SqlDataAdapter(cmdSql)
          dsReturn = New clsDsPRODUCT
          ' Zero matches give a dataset whose PRODUCT table has no rows, not Nothing.
          daAdapter.Fill(dsReturn, "PRODUCT")

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Same abort pass-through as above.
      Throw

    Catch Exc As Exception
      ' Failures from bad names or values end up here, wrapped.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetRecord: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' Returned after a successful Fill.
    Return dsReturn

  End Function

  ' ** GetRecordLike
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                      ParamArray ByVal aspParams As SqlParameter()) _
                                      As clsDsPRODUCT

    ' Builds and runs the same query as GetDataSetLike and returns the same kind of dataset; only
    ' the error prefix differs.
    Dim dsReturn As clsDsPRODUCT
    Try

      ' * Init
      Dim strSelect As String
      ' Stays empty when the call has no parameters.
      Dim aslWhere As New List(Of String)

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Append Where
      For Each prmParam As SqlParameter In aspParams
        ' The '@' prefix is enforced for each parameter in turn, so one bad name aborts the whole
        ' query.
        If prmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              prmParam.ParameterName)
        End If
        ' A String value selects LIKE, so a value without wildcards matches only the whole text.
        If TypeOf prmParam.Value Is String Then
          aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
              "] LIKE " & prmParam.ParameterName)

        Else
          ' Non-string values, DBNull included, are compared with =.
          aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
              "] = " & prmParam.ParameterName)

        End If
      Next
      ' Conditions combine with AND.
      If aslWhere.Count > 0 Then
        strSelect = strSelect & " WHERE " & _
                    Join(aslWhere.ToArray, " AND ")

      End If

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection)
        ' Placeholder names in the SQL match the added parameters because both come from
        ' ParameterName.
        cmdSql.Parameters.AddRange(aspParams)
        Using daAdapter As New SqlDataAdapter(cmdSql)
          dsReturn = New clsDsPRODUCT
          ' Rows go into the table named PRODUCT of the new dataset.
          daAdapter.Fill(dsReturn, "PRODUCT")

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Aborts are not wrapped.
      Throw

    Catch Exc As Exception
      ' The prefix names GetRecord, which is the text to search for in logs for this method.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetRecord: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' The filled dataset.
    Return dsReturn

  End Function

#End Region

#Region " GetDataRow Overloads "

  ' ** GetDataRow: first record
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                    ByVal stTransaction As SqlTransaction) _
                                    As clsDbPRODUCT.clsDrPRODUCT

    ' Starts as Nothing, which is what the caller gets when the query returns no rows.
    Dim drReturn As clsDbPRODUCT.clsDrPRODUCT = Nothing
    Try

      ' * Init
      Dim strSelect As String

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection, stTransaction)
        ' The caller's transaction is attached and may be Nothing when none is open. A connection
        ' with an open local transaction requires it, or SqlClient will not run the command.
        Using daAdapter As New SqlDataAdapter(cmdSql)
          ' The entire table is read into this typed table even though at most one row is
          ' returned.
          Using dtReturn As New clsDbPRODUCT.clsDtPRODUCT
            ' Filling a DataTable needs no table name; rows load straight into dtReturn.
            daAdapter.Fill(dtReturn)
            ' Without ORDER BY the server decides which row comes first, so when there are several
            ' rows the one returned is not fixed.
            If dtReturn.Rows.Count > 0 Then
              ' The cast succeeds only if clsDtPRODUCT creates its rows as clsDrPRODUCT; otherwise
              ' the InvalidCastException is wrapped by the handler below.
              drReturn = CType(dtReturn.Rows(0), clsDbPRODUCT.clsDrPRODUCT)

            End If

          End Using

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Aborts pass through unwrapped.
      Throw

    Catch Exc As Exception
      ' Wraps SQL and cast failures alike, keeping the cause as InnerException.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetDataRow: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' Nothing when no row came back, so callers must test it before reading fields.
    Return drReturn

  End Function

  ' ** GetDataRow: first matching record
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                    ByVal stTransaction As SqlTransaction, _
                                    ParamArray ByVal aspParams As SqlParameter()) _
                                    As clsDbPRODUCT.clsDrPRODUCT

    ' Nothing unless a matching row is found.
    Dim drReturn As clsDbPRODUCT.clsDrPRODUCT = Nothing
    Try

      ' * Init
      Dim strSelect As String
      ' One equality condition per parameter.
      Dim aslWhere As New List(Of String)

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Append Where
      For Each prmParam As SqlParameter In aspParams
        ' Names lacking '@' stop the call before the command is built.
        If prmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              prmParam.ParameterName)
        End If
        ' Always =, whatever the value's type, so LIKE patterns are not honoured here.
        aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
            "] = " & prmParam.ParameterName)

      Next
      ' With several parameters, a row must satisfy all of them.
      If aslWhere.Count > 0 Then
        strSelect = strSelect & " WHERE " & _
                    Join(aslWhere.ToArray, " AND ")

      End If

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection, stTransaction)
        ' The parameters are added after the transaction is set; both must be in place before
        ' Fill.
        cmdSql.Parameters.AddRange(aspParams)
        Using daAdapter As New SqlDataAdapter(cmdSql)
          ' Every matching row is loaded before the first is taken.
          Using dtReturn As New clsDbPRODUCT.clsDtPRODUCT
            daAdapter.Fill(dtReturn)
            ' An empty result leaves drReturn as Nothing.
            If dtReturn.Rows.Count > 0 Then
              ' With several matches, which one is first is up to the server, since the query has
              ' no sort.
              drReturn = CType(dtReturn.Rows(0), clsDbPRODUCT.clsDrPRODUCT)

            End If

          End Using

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Abort pass-through.
      Throw

    Catch Exc As Exception
      ' Failures are wrapped with the GetDataRow prefix.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetDataRow: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' One row or Nothing.
    Return drReturn

  End Function

  ' ** GetDataRowLike
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                    ByVal stTransaction As SqlTransaction, _
                                    ParamArray ByVal aspParams As SqlParameter()) _
                                    As clsDbPRODUCT.clsDrPRODUCT

    ' Nothing unless a row matches the patterns.
    Dim drReturn As clsDbPRODUCT.clsDrPRODUCT = Nothing
    Try

      ' * Init
      Dim strSelect As String
      ' Empty list means the first row of the whole table is returned.
      Dim aslWhere As New List(Of String)

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Append Where
      For Each prmParam As SqlParameter In aspParams
        ' The '@' check runs before the type test below.
        If prmParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              prmParam.ParameterName)
        End If
        ' String values become LIKE patterns, so a caller wanting a prefix match passes for
        ' example "ABC%".
        If TypeOf prmParam.Value Is String Then
          aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
              "] LIKE " & prmParam.ParameterName)

        Else
          ' Non-string values use =.
          aslWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {"@"c}) & _
              "] = " & prmParam.ParameterName)

        End If
      Next
      ' AND across all conditions.
      If aslWhere.Count > 0 Then
        strSelect = strSelect & " WHERE " & _
                    Join(aslWhere.ToArray, " AND ")

      End If

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection, stTransaction)
        ' The same parameter objects supply the values for both LIKE and = tests.
        cmdSql.Parameters.AddRange(aspParams)
        ' Fill opens and closes a closed connection; the transaction requires the connection to
        ' already be open.
        Using daAdapter As New SqlDataAdapter(cmdSql)
          ' Used only to carry the rows; just its first row is returned.
          Using dtReturn As New clsDbPRODUCT.clsDtPRODUCT
            ' Loads every row that matches the patterns.
            daAdapter.Fill(dtReturn)
            ' With no match, the method returns Nothing.
            If dtReturn.Rows.Count > 0 Then
              ' A broad pattern such as "%" matches many rows, and only one of them is returned.
              drReturn = CType(dtReturn.Rows(0), clsDbPRODUCT.clsDrPRODUCT)

            End If

          End Using

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Abort pass-through.
      Throw

    Catch Exc As Exception
      ' The prefix reads GetDataRow, shared with the exact-match overloads.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetDataRow: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' Single row or Nothing.
    Return drReturn

  End Function

#End Region

#Region " GetDataTable Overloads "

  ' ** GetDataTable: all records
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                    ByVal stTransaction As SqlTransaction) _
                                    As clsDbPRODUCT.clsDtPRODUCT

    ' Assigned only after the command and adapter are created, so a failure before that is thrown
    ' rather than returned.
    Dim dtReturn As clsDbPRODUCT.clsDtPRODUCT
    ' Same full-column select as the other methods, with no filter.
    Try

      ' * Init
      Dim strSelect As String

      ' * Create select with all fields
      strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " & _
                       "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " & _
                       "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], " & _
                       "[TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " & _
                       "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " & _
                       "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " & _
                       "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " & _
                       "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " & _
                       "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " & _
                       "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], " & _
                       "[PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                       "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " & _
                       "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " & _
                       "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " & _
                       "[OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], " & _
                       "[REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                       "FROM [PRODUCT]"

      ' * Query database
      Using cmdSql As New SqlCommand(strSelect, scConnection, stTransaction)
        ' Runs inside the caller's transaction, if any.
        Using daAdapter As New SqlDataAdapter(cmdSql)
          ' A new typed table for each call.
          dtReturn = New clsDbPRODUCT.clsDtPRODUCT
          ' Every row of PRODUCT is loaded; an empty table gives zero rows, not Nothing.
          daAdapter.Fill(dtReturn)

        End Using

      End Using

    Catch Exc As System.Threading.ThreadAbortException
      ' Aborts pass through.
      Throw

    Catch Exc As Exception
      ' Failures are wrapped with the GetDataTable prefix, and the original is kept as
      ' InnerException.
      Throw New ApplicationException( _
          "clsDbPRODUCT.GetDataTable: " & _
          "Error retrieving data from table ""PRODUCT"": " & _
          Exc.Message, Exc)

    End Try
    ' The filled table, owned by the caller from here on.
    Return dtReturn

  End Function

#End Region


End Class
