Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Get Data Table"

    ''' <summary>
    ''' Attempts to retrieve the data from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <returns>clsDtPRODUCT (table containing the rows).</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtPRODUCT

        Try
            If InStr(strOrderBy, ";") > 0 OrElse InStr(strOrderBy, "--") > 0 OrElse InStr(strOrderBy, "/*") > 0 OrElse Not System.Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY expression: " & strOrderBy)

            ' This column list is repeated in every method of this class, so a column change
            ' has to be made in each copy.
            Dim strSQL As String = "SELECT " & _
                        "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                        "FROM [PRODUCT] " & _
                        If(String.IsNullOrWhiteSpace(strOrderBy), "", "ORDER BY " & strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtPRODUCT As New clsDtPRODUCT

                    ' If scConnection is closed, Fill opens it and closes it again afterwards;
                    ' an open connection is left open. Result columns fill the typed table by
                    ' name, so the SELECT list must stay in step with clsDtPRODUCT.
                    sdaAdapter.Fill(dtPRODUCT)

                    Return dtPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' This clause comes before the general catch so a thread abort passes through
            ' without being wrapped. The runtime raises it again at the end of the catch in
            ' any case.
            Throw
        Catch exAny As Exception
            ' Every other failure, including the ApplicationExceptions thrown inside the Try,
            ' is wrapped here with the original kept as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

    ''' <summary>
    ''' Attempts to retrieve the specified rows from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <param name="aspParams">Zero or more parameters used to select the rows to be retrieved.</param>
    ''' <returns>clsDtPRODUCT (table containing the specified rows).</returns>
    ''' <remarks>Each named parameter needs to map to a column name by having the exact same name (not including the leading "@").</remarks>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
                As clsDtPRODUCT

        ' Exact-match variant: each parameter adds one "[column] = @column" condition.
        Try
            Dim aList As New List(Of String)
            Dim strSQL As String

            'Build the basic SQL statement.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

            'Build the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                ' This throw is inside the Try, so the caller receives it wrapped in the
                ' ApplicationException built in the general catch below. Without the '@', the
                ' condition would not name a placeholder that matches the parameter.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes every leading and trailing '@', so "@ITEM_CODE" gives
                ' "[ITEM_CODE] = @ITEM_CODE". The bracketed name goes into the SQL text
                ' unchanged, so it must be a column of PRODUCT or the query fails when it
                ' runs.
                aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            ' Conditions are joined with AND, so a row must match every parameter. Passing no
            ' parameters leaves out the WHERE clause and returns the whole table. For example,
            ' @COMPANY_ID and @BRANCH_ID give "WHERE [COMPANY_ID] = @COMPANY_ID AND
            ' [BRANCH_ID] = @BRANCH_ID".
            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            'Create the DataAdapter and Fill the DataTable.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Each SqlParameter joins this command's collection and keeps that link after
                ' the command is disposed. Pass new parameter objects on every call, because
                ' AddRange throws ArgumentException for a parameter that already belongs to
                ' another collection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtPRODUCT As New clsDtPRODUCT

                    sdaAdapter.Fill(dtPRODUCT)

                    Return dtPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

    ''' <summary>
    ''' Attempts to retrieve the specified rows from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <param name="aspParams">Zero or more parameters used to select the rows to be retrieved.</param>
    ''' <returns>clsDtPRODUCT (table containing the specified rows).</returns>
    ''' <remarks>Each named parameter needs to map to a column name by having the exact same name (not including the leading "@").</remarks>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
                As clsDtPRODUCT

        Try
            Dim aList As New List(Of String)
            Dim strSQL As String

            'Build the basic SQL statement.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

            'Build the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            'Add the ORDER BY expression.
            If InStr(strOrderBy, ";") > 0 OrElse InStr(strOrderBy, "--") > 0 OrElse InStr(strOrderBy, "/*") > 0 OrElse Not System.Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY expression: " & strOrderBy)
            ' ORDER BY has to follow the WHERE clause in the statement, so it is appended
            ' after the conditions are built. Nothing runs against the database before the
            ' check above, so a rejected expression sends no query.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            'Create the DataAdapter and Fill the DataTable.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' New SqlParameter objects are needed on every call, because a parameter that
                ' still belongs to an earlier command's collection makes AddRange throw.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtPRODUCT As New clsDtPRODUCT

                    sdaAdapter.Fill(dtPRODUCT)

                    Return dtPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

    ''' <summary>
    ''' Attempts to retrieve the specified rows from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <param name="aspParams">Zero or more parameters used to select the rows to be retrieved.</param>
    ''' <returns>clsDtPRODUCT (table containing the specified rows).</returns>
    ''' <remarks>Each named parameter needs to map to a column name by having the exact same name (not including the leading "@").</remarks>
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
                As clsDtPRODUCT

        ' Same as GetDataTable, except that String values are compared with LIKE instead of =.
        Try
            Dim aList As New List(Of String)
            Dim strSQL As String

            'Build the basic SQL statement.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

            'Build the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A String value becomes a LIKE pattern and any other type becomes an exact
                ' match. No wildcards are added, so "ABC%" matches every code starting with
                ' ABC, while "ABC" on its own matches only ABC. A literal %, _ or [ in the
                ' value also acts as a wildcard.
                If TypeOf spParam.Value Is String Then
                    aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A DBNull value is not a String, so it ends up here. Under SQL Server's
                    ' default ANSI_NULLS setting, = against NULL matches no row.
                    aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            'Create the DataAdapter and Fill the DataTable.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Parameters stay attached to this command's collection, so a caller must not
                ' pass the same SqlParameter objects again.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtPRODUCT As New clsDtPRODUCT

                    ' Fill opens a closed connection and closes it again afterwards, and
                    ' leaves an open one open. Columns map to clsDtPRODUCT by name.
                    sdaAdapter.Fill(dtPRODUCT)

                    Return dtPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

    ''' <summary>
    ''' Attempts to retrieve the specified rows from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <param name="aspParams">Zero or more parameters used to select the rows to be retrieved.</param>
    ''' <returns>clsDtPRODUCT (table containing the specified rows).</returns>
    ''' <remarks>Each named parameter needs to map to a column name by having the exact same name (not including the leading "@").</remarks>
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
                As clsDtPRODUCT

        ' Pattern filter combined with a sort. String values use LIKE and other values use =.
        Try
            Dim aList As New List(Of String)
            Dim strSQL As String

            'Build the basic SQL statement.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

            'Build the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            'Add the ORDER BY expression.
            If InStr(strOrderBy, ";") > 0 OrElse InStr(strOrderBy, "--") > 0 OrElse InStr(strOrderBy, "/*") > 0 OrElse Not System.Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY expression: " & strOrderBy)
            ' The ORDER BY goes after the WHERE clause. An empty strOrderBy produces invalid
            ' SQL, which comes back wrapped in the catch below.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            'Create the DataAdapter and Fill the DataTable.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Pass new parameter objects each time; one that is already in another
                ' command's collection makes AddRange throw.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtPRODUCT As New clsDtPRODUCT

                    sdaAdapter.Fill(dtPRODUCT)

                    Return dtPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

#End Region

#Region "Get Data Set"

    ''' <summary>
    ''' Attempts to retrieve the data from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <returns>clsDsPRODUCT (DataSet containing one table).</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsPRODUCT

        Try
            ' There is no ORDER BY here, so SQL Server does not guarantee any particular row
            ' order.
            Dim strSQL As String = "SELECT " & _
                        "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                        "FROM [PRODUCT]"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsPRODUCT As New clsDsPRODUCT

                    ' Rows go into the DataSet table named "PRODUCT". If clsDsPRODUCT had no
                    ' table with that name, Fill would add a new untyped one instead of
                    ' filling the typed table.
                    sdaAdapter.Fill(dsPRODUCT, "PRODUCT")

                    Return dsPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

    ''' <summary>
    ''' Attempts to retrieve the data from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <returns>clsDsPRODUCT (DataSet containing one table).</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsPRODUCT

        Try
            If InStr(strOrderBy, ";") > 0 OrElse InStr(strOrderBy, "--") > 0 OrElse InStr(strOrderBy, "/*") > 0 OrElse Not System.Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY expression: " & strOrderBy)

            Dim strSQL As String = "SELECT " & _
                        "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                        "FROM [PRODUCT] " & _
                        If(String.IsNullOrWhiteSpace(strOrderBy), "", "ORDER BY " & strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsPRODUCT As New clsDsPRODUCT

                    ' The table name "PRODUCT" must match the name of the typed table in
                    ' clsDsPRODUCT, or Fill adds a separate table.
                    sdaAdapter.Fill(dsPRODUCT, "PRODUCT")

                    Return dsPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

    ''' <summary>
    ''' Attempts to retrieve the specified rows from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <param name="aspParams">Zero or more parameters used to select the rows to be retrieved.</param>
    ''' <returns>clsDsPRODUCT (DataSet containing one table).</returns>
    ''' <remarks>Each named parameter needs to map to a column name by having the exact same name (not including the leading "@").</remarks>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
                As clsDsPRODUCT

        Try
            Dim aList As New List(Of String)
            Dim strSQL As String

            'Build the basic SQL statement.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

            'Build the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            ' No parameters means no WHERE clause, and every row of PRODUCT is returned.
            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            'Create the DataAdapter and Fill the DataSet.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The parameter objects stay attached after this call, so supply new ones on
                ' the next call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsPRODUCT As New clsDsPRODUCT

                    sdaAdapter.Fill(dsPRODUCT, "PRODUCT")

                    Return dsPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

    ''' <summary>
    ''' Attempts to retrieve the specified rows from the table "PRODUCT".
    ''' </summary>
    ''' <param name="scConnection">Active connection with the database containing table "PRODUCT".</param>
    ''' <param name="aspParams">Zero or more parameters used to select the rows to be retrieved.</param>
    ''' <returns>clsDsPRODUCT (DataSet containing one table).</returns>
    ''' <remarks>Each named parameter needs to map to a column name by having the exact same name (not including the leading "@").</remarks>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
                As clsDsPRODUCT

        Try
            Dim aList As New List(Of String)
            Dim strSQL As String

            'Build the basic SQL statement.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"

            'Build the WHERE clause.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            'Add the ORDER BY expression.
            If InStr(strOrderBy, ";") > 0 OrElse InStr(strOrderBy, "--") > 0 OrElse InStr(strOrderBy, "/*") > 0 OrElse Not System.Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY expression: " & strOrderBy)
            ' The sort expression is appended after the WHERE conditions, as the statement
            ' order requires.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            'Create the DataAdapter and Fill the DataSet.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Reusing a SqlParameter from an earlier call makes AddRange throw
                ' ArgumentException.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsPRODUCT As New clsDsPRODUCT

                    ' Rows fill the DataSet table named "PRODUCT", matched to the typed table
                    ' by that name.
                    sdaAdapter.Fill(dsPRODUCT, "PRODUCT")

                    Return dsPRODUCT
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & exAny.Message, exAny)
        End Try

    End Function

#End Region

End Class
