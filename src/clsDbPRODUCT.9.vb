' Reads rows of the PRODUCT table into a new clsDtPRODUCT table or clsDsPRODUCT dataset through
' ADO.NET. The overloads differ in whether they add an ORDER BY, an equality filter, or a filter
' that uses LIKE for string values. Each filter is built from the SqlParameter objects the caller
' passes: the parameter name without its '@' becomes the column, and the same object is then
' attached to the command, so the values never enter the SQL text. Every method runs on the
' caller's connection and optional transaction, and disposes its command and adapter before
' returning. Every method also wraps any failure except a thread abort in an ApplicationException
' that keeps the original as its inner exception.
Option Explicit On 


Imports System
Imports System.Collections.Generic
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region " Methods "

   ''' <summary>
   ''' Returns all PRODUCT rows in the order given by strOrderBy, which is appended verbatim after
   ''' ORDER BY. It must therefore be a valid column expression list such as "[ITEM_CODE], [BARCODE]
   ''' DESC". An empty string leaves "ORDER BY " with nothing after it, so the query fails and
   ''' surfaces as the wrapped ApplicationException.
   ''' </summary>
   Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                       ByVal stTransaction As SqlTransaction) As clsDtPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dtTable As clsDtPRODUCT

      Try
         ' The column list is the same in every overload in this class. A column added or removed
         ' here has to change in every copy so that each method fills the same shape of table.
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT] " + _
                       "ORDER BY " + strOrderBy

         ' The transaction is handed to the command because SqlCommand refuses to run on a
         ' connection with a pending local transaction unless that transaction is assigned to it.
         ' Pass Nothing when the connection has no transaction.
         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         ' Using on an existing variable disposes the command at End Using even when Fill throws,
         ' and the Catch blocks below still receive the original exception.
         Using (cmdSelect)

            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               ' A new typed table is created on every call, so separate results never share rows.
               dtTable = New clsDtPRODUCT()
               ' Fill opens the connection if it is closed and closes it again afterwards, but
               ' leaves an already open connection open, which a transaction requires. A query
               ' that matches nothing returns an empty table, not Nothing.
               daAdapter.Fill(dtTable)

            End Using

         End Using

      Catch exThread As System.Threading.ThreadAbortException

         ' A thread abort is rethrown unchanged, so it is not buried inside the
         ' ApplicationException wrapper below.
         Throw

      Catch exError As Exception

         ' Any other failure, from bad ORDER BY text to a closed or mismatched connection, is
         ' wrapped with the table name, and the original exception stays reachable through
         ' InnerException.
         Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table " + _
                                        """PRODUCT"": " + exError.Message, exError)

      End Try
      ' Reached only when the Try completes, because every Catch rethrows, so dtTable is always
      ' assigned here.
      Return dtTable

   End Function

   ''' <summary>
   ''' Returns PRODUCT rows whose columns equal every supplied parameter, joined with AND, in
   ''' whatever order the server returns them. With no parameters there is no WHERE clause and the
   ''' whole table comes back.
   ''' </summary>
   Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                       ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dtTable As clsDtPRODUCT
      Dim lstWhere As List(Of String)
      Dim prmParam As SqlParameter

      Try
         ' Collects one condition per parameter, and its count decides below whether a WHERE
         ' clause is appended at all.
         lstWhere = New List(Of String)
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT]"

         ' A parameter named "@COMPANY_ID" with value 3 produces "[COMPANY_ID] = @COMPANY_ID", so
         ' every parameter name must be a PRODUCT column name prefixed with '@'.
         For Each prmParam In aspParams
            ' A name without the prefix is rejected before any SQL runs. This ApplicationException
            ' is raised inside the Try, so the outer Catch wraps it again and callers find it as
            ' the InnerException.
            If Not (prmParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                              + prmParam.ParameterName)
            End If
            ' Trim removes '@' from both ends of the name, so "@ID" gives the column [ID]. The
            ' brackets allow column names such as DESC that are SQL reserved words.
            lstWhere.Add("[" + _
                         prmParam.ParameterName.Trim(New Char() {"@"c}) + _
                         "] = " + prmParam.ParameterName)
         Next
         ' Two parameters @COMPANY_ID and @BRANCH_ID give " WHERE [COMPANY_ID] = @COMPANY_ID AND
         ' [BRANCH_ID] = @BRANCH_ID". An empty ParamArray leaves the query unfiltered.
         If (lstWhere.Count > 0) Then
            strSQL = strSQL + " WHERE " + Join(lstWhere.ToArray(), " AND ")
         End If

         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         Using (cmdSelect)

            ' The same objects whose names built the WHERE text are attached here, so each
            ' placeholder binds to its value by name. A SqlParameter can belong to only one
            ' command's collection, so pass fresh parameters rather than ones already given to
            ' another command.
            cmdSelect.Parameters.AddRange(aspParams)
            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               dtTable = New clsDtPRODUCT()
               ' The adapter's default schema action adds any selected column the typed table
               ' lacks as an extra column, so the SELECT list and clsDtPRODUCT should stay in
               ' step.
               daAdapter.Fill(dtTable)

            End Using

         End Using

      Catch exThread As System.Threading.ThreadAbortException

         Throw

      Catch exError As Exception

         Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table " + _
                                        """PRODUCT"": " + exError.Message, exError)

      End Try
      Return dtTable

   End Function

   ''' <summary>
   ''' Combines the equality filter of GetDataTable with the ordering of the parameterless
   ''' GetDataTableSort. strOrderBy is placed after the WHERE clause, so it must name only columns
   ''' or expressions valid for PRODUCT.
   ''' </summary>
   Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                       ByVal stTransaction As SqlTransaction, _
                                       ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dtTable As clsDtPRODUCT
      Dim lstWhere As List(Of String)
      Dim prmParam As SqlParameter

      Try
         lstWhere = New List(Of String)
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT]"

         ' Names are validated across the whole array before the command exists, so one bad name
         ' fails the call without touching the database even when the earlier parameters were
         ' fine.
         For Each prmParam In aspParams
            If Not (prmParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                              + prmParam.ParameterName)
            End If
            lstWhere.Add("[" + _
                         prmParam.ParameterName.Trim(New Char() {"@"c}) + _
                         "] = " + prmParam.ParameterName)
         Next
         If (lstWhere.Count > 0) Then
            strSQL = strSQL + " WHERE " + Join(lstWhere.ToArray(), " AND ")
         End If

         ' ORDER BY must follow WHERE in T-SQL, so it is appended after the conditions. For
         ' example, @BRANCH_ID with "[ITEM_CODE]" gives "... WHERE [BRANCH_ID] = @BRANCH_ID ORDER
         ' BY [ITEM_CODE]".
         strSQL = strSQL + " ORDER BY " + strOrderBy

         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         Using (cmdSelect)

            ' Parameters are added once the SQL text is final. The order in which they are added
            ' does not matter because SQL Server binds them by name.
            cmdSelect.Parameters.AddRange(aspParams)
            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               dtTable = New clsDtPRODUCT()
               daAdapter.Fill(dtTable)

            End Using

         End Using

      Catch exThread As System.Threading.ThreadAbortException

         Throw

      Catch exError As Exception

         Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table " + _
                                        """PRODUCT"": " + exError.Message, exError)

      End Try
      Return dtTable

   End Function

   Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                       ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dtTable As clsDtPRODUCT
      Dim lstWhere As List(Of String)
      Dim prmParam As SqlParameter

      Try
         lstWhere = New List(Of String)
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT]"

         For Each prmParam In aspParams
            If Not (prmParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                              + prmParam.ParameterName)
            End If
            ' The choice depends on the runtime type of Value, not on the parameter's DbType. A
            ' value of Nothing is not a String and so takes the equality branch, and DBNull.Value
            ' is not a String either.
            If (TypeOf prmParam.Value Is String) Then
               ' A string with no % or _ behaves much like equality. Any literal % or _ in the
               ' value acts as a wildcard, so "50%" also matches "500".
               lstWhere.Add("[" + _
                            prmParam.ParameterName.Trim(New Char() {"@"c}) + _
                            "] LIKE " + prmParam.ParameterName)
            Else
               ' Non-string values keep exact matching. Mixed filters such as @DESC = "%PUMP%"
               ' plus @COMPANY_ID = 1 give "[DESC] LIKE @DESC AND [COMPANY_ID] = @COMPANY_ID".
               lstWhere.Add("[" + _
                            prmParam.ParameterName.Trim(New Char() {"@"c}) + _
                            "] = " + prmParam.ParameterName)
            End If
         Next
         If (lstWhere.Count > 0) Then
            strSQL = strSQL + " WHERE " + Join(lstWhere.ToArray(), " AND ")
         End If

         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         Using (cmdSelect)

            ' LIKE and = both bind by parameter name, so one AddRange serves both branches above.
            cmdSelect.Parameters.AddRange(aspParams)

            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               dtTable = New clsDtPRODUCT()
               daAdapter.Fill(dtTable)

            End Using

         End Using

      Catch exThread As System.Threading.ThreadAbortException

         Throw

      Catch exError As Exception

         Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table " + _
                                        """PRODUCT"": " + exError.Message, exError)

      End Try
      Return dtTable

   End Function

   ''' <summary>
   ''' Applies the same filter rules as GetDataTableLike and then appends the ORDER BY text from
   ''' strOrderBy. strOrderBy is required here, so a caller that wants unsorted matches uses
   ''' GetDataTableLike instead.
   ''' </summary>
   Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                       ByVal stTransaction As SqlTransaction, _
                                       ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dtTable As clsDtPRODUCT
      Dim lstWhere As List(Of String)
      Dim prmParam As SqlParameter

      Try
         lstWhere = New List(Of String)
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT]"

         For Each prmParam In aspParams
            If Not (prmParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                              + prmParam.ParameterName)
            End If
            ' The test is made per parameter, so one call can mix LIKE and = conditions. All
            ' conditions are joined with AND, and there is no OR form.
            If (TypeOf prmParam.Value Is String) Then
               lstWhere.Add("[" + _
                            prmParam.ParameterName.Trim(New Char() {"@"c}) + _
                            "] LIKE " + prmParam.ParameterName)
            Else
               lstWhere.Add("[" + _
                            prmParam.ParameterName.Trim(New Char() {"@"c}) + _
                            "] = " + prmParam.ParameterName)
            End If
         Next
         If (lstWhere.Count > 0) Then
            strSQL = strSQL + " WHERE " + Join(lstWhere.ToArray(), " AND ")
         End If

         ' Appended after the filter, as in GetDataTableSort. Filtering and ordering are
         ' independent, so an empty parameter list still gives a sorted read of the whole table.
         strSQL = strSQL + " ORDER BY " + strOrderBy

         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         Using (cmdSelect)

            cmdSelect.Parameters.AddRange(aspParams)

            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               dtTable = New clsDtPRODUCT()
               daAdapter.Fill(dtTable)

            End Using

         End Using

      Catch exThread As System.Threading.ThreadAbortException

         Throw

      Catch exError As Exception

         Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table " + _
                                        """PRODUCT"": " + exError.Message, exError)

      End Try
      Return dtTable

   End Function

   ''' <summary>
   ''' Returns the whole PRODUCT table inside a new clsDsPRODUCT dataset instead of a standalone
   ''' table, with no filter or ordering applied.
   ''' </summary>
   Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dsSet As clsDsPRODUCT

      Try
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT]"

         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         Using (cmdSelect)

            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               dsSet = New clsDsPRODUCT()
               ' Passing "PRODUCT" as the source table name makes the adapter fill the dataset's
               ' table of that name rather than creating one named "Table". If the dataset had no
               ' table called PRODUCT, the adapter would add a new one.
               daAdapter.Fill(dsSet, "PRODUCT")

            End Using

         End Using

      Catch exThread As Threading.ThreadAbortException

         ' As in the table readers, a thread abort passes through without being wrapped.
         Throw

      Catch exError As Exception

         ' Wraps the failure with the method name and keeps the original as InnerException. Code
         ' that catches SqlException directly will not see it at this level.
         Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data " + _
                                        "from table ""PRODUCT"": " + exError.Message, exError)

      End Try
      ' Returned only on success. Each call builds a new dataset, so changes the caller makes do
      ' not affect other results.
      Return dsSet

   End Function

   ''' <summary>
   ''' Reads the whole table into a dataset, ordered by strOrderBy, which follows FROM directly. The
   ''' same ORDER BY text accepted by GetDataTableSort works here.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction) As clsDsPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dsSet As clsDsPRODUCT

      Try
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT] ORDER BY " + strOrderBy

         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         Using (cmdSelect)

            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               dsSet = New clsDsPRODUCT()
               ' Filled under the same "PRODUCT" name as the unsorted GetDataSet, so reading
               ' dsSet.Tables("PRODUCT") works after either call.
               daAdapter.Fill(dsSet, "PRODUCT")

            End Using

         End Using

      Catch exThread As Threading.ThreadAbortException

         Throw

      Catch exError As Exception

         Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data " + _
                                        "from table ""PRODUCT"": " + exError.Message, exError)

      End Try
      Return dsSet

   End Function

   ''' <summary>
   ''' Reads equality-filtered rows into a dataset, built the same way as the parameterised
   ''' GetDataTable. This path uses = even for string values and never switches to LIKE.
   ''' </summary>
   Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                       ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dsSet As clsDsPRODUCT
      Dim lstWhere As List(Of String)
      Dim prmParam As SqlParameter

      Try
         lstWhere = New List(Of String)
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT]"

         ' Each parameter adds one condition, so n parameters are joined by n-1 ANDs. A single @ID
         ' gives just " WHERE [ID] = @ID".
         For Each prmParam In aspParams
            If Not (prmParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                              + prmParam.ParameterName)
            End If
            lstWhere.Add("[" + _
                         prmParam.ParameterName.Trim(New Char() {"@"c}) + _
                         "] = " + prmParam.ParameterName)
         Next
         If (lstWhere.Count > 0) Then
            strSQL = strSQL + " WHERE " + Join(lstWhere.ToArray(), " AND ")
         End If

         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         Using (cmdSelect)

            ' Values travel as typed parameters, so string values are not quoted into the SQL text
            ' and need no escaping.
            cmdSelect.Parameters.AddRange(aspParams)
            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               dsSet = New clsDsPRODUCT()
               ' Rows go into the dataset's PRODUCT table. Zero matches still returns a dataset,
               ' with that table empty.
               daAdapter.Fill(dsSet, "PRODUCT")

            End Using

         End Using

      Catch exThread As Threading.ThreadAbortException

         Throw

      Catch exError As Exception

         Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data " + _
                                        "from table ""PRODUCT"": " + exError.Message, exError)

      End Try
      Return dsSet

   End Function

   ''' <summary>
   ''' Reads filtered and ordered rows into a dataset, combining the WHERE construction of
   ''' GetDataSet with the ORDER BY handling of GetDataSetSort.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT

      Dim strSQL As String
      Dim cmdSelect As SqlCommand
      Dim daAdapter As SqlDataAdapter
      Dim dsSet As clsDsPRODUCT
      Dim lstWhere As List(Of String)
      Dim prmParam As SqlParameter

      Try
         lstWhere = New List(Of String)
         strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], " + _
                              "[MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], " + _
                              "[SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], " + _
                              "[ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], " + _
                              "[SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], " + _
                              "[TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], " + _
                              "[CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], " + _
                              "[job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], " + _
                              "[NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], " + _
                              "[GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], " + _
                              "[DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], " + _
                              "[WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], " + _
                              "[LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], " + _
                              "[DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], " + _
                              "[OnlineComments], [WebBookingSeq], [Length_mm], " + _
                              "[SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], " + _
                              "[SYNC_TOKEN], [SYNC_NEW_REC] " + _
                       "FROM [PRODUCT]"

         ' Validation and condition building share one pass, so a bad name in second position
         ' throws and discards the condition already built for the first.
         For Each prmParam In aspParams
            If Not (prmParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                              + prmParam.ParameterName)
            End If
            lstWhere.Add("[" + _
                         prmParam.ParameterName.Trim(New Char() {"@"c}) + _
                         "] = " + prmParam.ParameterName)
         Next
         If (lstWhere.Count > 0) Then
            strSQL = strSQL + " WHERE " + Join(lstWhere.ToArray(), " AND ")
         End If

         ' ORDER BY goes last, after the optional WHERE. For example, @COMPANY_ID with "[DESC]"
         ' gives "... WHERE [COMPANY_ID] = @COMPANY_ID ORDER BY [DESC]".
         strSQL = strSQL + " ORDER BY " + strOrderBy

         cmdSelect = New SqlCommand(strSQL, scConnection, stTransaction)

         Using (cmdSelect)

            cmdSelect.Parameters.AddRange(aspParams)
            daAdapter = New SqlDataAdapter(cmdSelect)

            Using (daAdapter)

               dsSet = New clsDsPRODUCT()
               ' Uses the same target table name as the other dataset overloads, so the result has
               ' the same shape as the unsorted filtered read.
               daAdapter.Fill(dsSet, "PRODUCT")

            End Using

         End Using

      Catch exThread As Threading.ThreadAbortException

         Throw

      Catch exError As Exception

         ' The inner exception keeps the SqlException details, such as the server error number,
         ' for callers that need them.
         Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data " + _
                                        "from table ""PRODUCT"": " + exError.Message, exError)

      End Try
      ' Returned only after a successful Fill, and a new dataset is built for each call.
      Return dsSet

   End Function
#End Region

End Class
