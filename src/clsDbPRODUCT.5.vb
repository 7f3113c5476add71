Option Strict On
Option Explicit On

Partial Friend NotInheritable Class clsDbPRODUCT

    ''' <summary>
    ''' Returns every PRODUCT row, ordered by the caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtPRODUCT

        Try

            ' Blank or null sort text leaves the query unsorted, and SQL Server then gives no
            ' fixed row order. Otherwise the pattern allows a comma-separated list of names, each
            ' optionally dotted and bracketed and optionally followed by ASC or DESC in any case.
            ' For example, "[ITEM_CODE] DESC, BRANCH_ID" passes. "LEN(ITEM_CODE)" fails on the
            ' parenthesis, "ITEM_CODE DESCENDING" fails on the extra letters, and a semicolon
            ' fails both tests. Because \w covers digits, a bare "2" also passes, and SQL Server
            ' reads that as the second selected column.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                ' This throw sits inside the Try, so the general Catch below wraps it. The caller
                ' gets an ApplicationException whose message begins with the clsDbPRODUCT prefix,
                ' and whose InnerException holds this "Invalid sort expression" exception. The
                ' check runs before any connection is opened, so rejected text costs no database
                ' work.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' The column list is repeated in every method, so a change to the PRODUCT columns must
            ' be made in each copy.
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT] " & _
                    If(String.IsNullOrWhiteSpace(strOrderBy), "", "ORDER BY " & strOrderBy)

            ' A new typed table is made on each call and handed to the caller. A query that
            ' matches nothing returns this empty table, not Nothing.
            Dim dt As New clsDtPRODUCT

            ' Every method opens its own connection from the shared g_strConnectionString, so no
            ' connection outlives a call. The Using blocks dispose the adapter, command and
            ' connection even when Fill throws.
            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                ' A bad connection string or an unreachable server fails here, and that failure is
                ' wrapped by the general Catch like any other.
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        ' The connection is already open, so Fill leaves it open. Result columns
                        ' are matched to the table's columns by name, and by default any unmatched
                        ' column is added as a new one.
                        da.Fill(dt)
                    End Using
                End Using
                ' Close runs on the success path and Dispose runs at End Using. Closing an
                ' already-closed connection is allowed, so the two together raise no error.
                cn.Close()
            End Using

            Return dt

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged rather than wrapped, so callers still see
            ' ThreadAbortException.
            Throw
        Catch ex As Exception
            ' Any other failure is wrapped with the method and table name, and the original
            ' exception is kept as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the PRODUCT rows where each parameter's column equals its value, with all conditions
    ''' joined by AND.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtPRODUCT

        Try

            ' Collects one condition per parameter, in the order the caller passed them. They are
            ' joined with AND after the loop.
            Dim aslWhere As New List(Of String)
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT]"

            ' A call with no arguments gives an empty array, and the loop is skipped. Passing
            ' Nothing explicitly as the array makes For Each throw NullReferenceException, which
            ' the general Catch then wraps.
            For Each objParam As SqlClient.SqlParameter In aspParams
                ' The leading '@' is required because the column name is made by removing it, and
                ' the same name is used as the parameter reference in the SQL.
                If Not objParam.ParameterName.StartsWith("@") Then
                    ' The first badly named parameter stops the whole call before any SQL is sent.
                    ' Conditions already collected for earlier parameters are simply dropped.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    objParam.ParameterName)
                End If
                ' The column name comes from the parameter name, so "@ITEM_CODE" gives
                ' "[ITEM_CODE] = @ITEM_CODE". Every parameter name must therefore be a PRODUCT
                ' column. The brackets keep keyword column names such as DESC valid, and Trim
                ' strips '@' from both ends of the name, not just the front.
                aslWhere.Add("[" & objParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & objParam.ParameterName)
            Next

            ' Each parameter adds one AND term, so @BRANCH_ID and @TYPE give " WHERE [BRANCH_ID] =
            ' @BRANCH_ID AND [TYPE] = @TYPE". With no parameters the WHERE is left out and every
            ' row is returned.
            If aslWhere.Count > 0 Then strSQL &= " WHERE " & Join(aslWhere.ToArray(), " AND ")

            Dim dt As New clsDtPRODUCT

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    ' A SqlParameter can belong to only one command's collection, so the same
                    ' parameter objects cannot be passed to a second call. Build new ones for each
                    ' call.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

            ' The table is returned after the Using blocks close, so the caller holds filled rows
            ' with no open connection behind them.
            Return dt

        Catch ex As Threading.ThreadAbortException
            ' Catch clauses are tried in order. Because this one comes first, an abort never
            ' reaches the wrapping clause below.
            Throw
        Catch ex As Exception
            ' For example, a command timeout reaches the caller with the timeout text appended to
            ' the clsDbPRODUCT prefix. The same prefix text is used by every DataTable method
            ' here, so the stack trace or InnerException is what shows which overload failed.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Exact-match filter as in GetDataTable, followed by the caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtPRODUCT

        Try

            Dim aslWhere As New List(Of String)
            ' The select list and filter building match GetDataTable. The only addition is the
            ' ORDER BY, which is appended after the WHERE.
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT]"

            ' Each parameter becomes an "=" term. A parameter holding DBNull.Value gives a
            ' comparison with NULL, which matches no row under SQL Server's default ANSI_NULLS
            ' setting. To filter on a NULL column, this method cannot be used.
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    objParam.ParameterName)
                End If
                aslWhere.Add("[" & objParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & objParam.ParameterName)
            Next

            ' With @BRANCH_ID and the sort text "ITEM_CODE DESC", the finished statement ends
            ' "FROM [PRODUCT] WHERE [BRANCH_ID] = @BRANCH_ID ORDER BY ITEM_CODE DESC".
            If aslWhere.Count > 0 Then strSQL &= " WHERE " & Join(aslWhere.ToArray(), " AND ")

            ' This check runs after the WHERE is built, and ORDER BY is appended last because SQL
            ' requires it after WHERE.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                ' Null skips the check entirely. Whitespace-only text passes it, because the whole
                ' pattern is optional. In both cases the next line adds no ORDER BY.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' The leading space is needed because strSQL ends at "[PRODUCT]" or at the last WHERE
            ' term with no trailing space.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            Dim dt As New clsDtPRODUCT

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    ' Parameters are bound to the SQL by name. Their order in the array therefore
                    ' does not have to match the order of the WHERE terms.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

            Return dt

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Filter where String values are pattern-matched with LIKE and all other values must be equal.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtPRODUCT

        Try

            Dim aslWhere As New List(Of String)
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT]"

            ' The "@" rule and the column-name rule are the same as in GetDataTable. Only the
            ' comparison operator differs.
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    objParam.ParameterName)
                End If
                ' The test looks at the runtime type of Value, not at the declared SqlDbType. A
                ' parameter declared as NVarChar but holding DBNull.Value gets "=". A String value
                ' given for a numeric column gets LIKE, and SQL Server then converts for the
                ' comparison.
                If TypeOf objParam.Value Is String Then
                    ' LIKE is used only when the value is a String, so the caller's value carries
                    ' the wildcards. "ABC%" matches codes starting with ABC, and "_" and "[" in
                    ' the value also act as pattern characters. A string with no wildcard behaves
                    ' as an exact match, while numbers, dates and Nothing fall to "=".
                    aslWhere.Add("[" & objParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & objParam.ParameterName)
                Else
                    ' Numbers, dates, booleans, DBNull.Value and Nothing all land here as exact
                    ' comparisons.
                    aslWhere.Add("[" & objParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & objParam.ParameterName)
                End If
            Next

            ' With @BRANCH_ID = 3 and @ITEM_CODE = "AB%", the WHERE becomes "[BRANCH_ID] =
            ' @BRANCH_ID AND [ITEM_CODE] LIKE @ITEM_CODE". That returns branch 3 rows whose item
            ' code starts with AB.
            If aslWhere.Count > 0 Then strSQL &= " WHERE " & Join(aslWhere.ToArray(), " AND ")

            Dim dt As New clsDtPRODUCT

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    ' The same parameter objects supply both the names used to build the SQL text
                    ' and the values sent with it. Renaming a parameter therefore changes both the
                    ' column it filters and the value binding together.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

            Return dt

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Pattern-match filter as in GetDataTableLike, followed by the caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtPRODUCT

        Try

            Dim aslWhere As New List(Of String)
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT]"

            ' The filter is built exactly as in GetDataTableLike. The sort text is handled
            ' afterwards, as in GetDataTableSort.
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    objParam.ParameterName)
                End If
                ' A string value with no wildcard, such as "ABC", behaves as an equality test here
                ' too.
                If TypeOf objParam.Value Is String Then
                    ' String values get LIKE with the caller's own wildcards; every other value,
                    ' Nothing included, gets "=".
                    aslWhere.Add("[" & objParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & objParam.ParameterName)
                Else
                    aslWhere.Add("[" & objParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & objParam.ParameterName)
                End If
            Next

            ' With @DESC = "%BRAKE%" and @TYPE = 1, this gives " WHERE [DESC] LIKE @DESC AND
            ' [TYPE] = @TYPE". The brackets keep DESC from being read as the sort keyword.
            If aslWhere.Count > 0 Then strSQL &= " WHERE " & Join(aslWhere.ToArray(), " AND ")

            ' Same pattern as the other sort methods. Dotted names such as "PRODUCT.ITEM_CODE asc"
            ' pass, because the name part repeats on '.' and ASC/DESC match in any case. A comment
            ' marker or semicolon fails.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                ' Thrown inside the Try, so it reaches the caller wrapped by the general Catch,
                ' with this exception kept as InnerException.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' The ORDER BY is appended after any WHERE and only for non-blank text. Blank text
            ' leaves the filtered rows unsorted.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            Dim dt As New clsDtPRODUCT

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

            ' The caller receives the typed table with all matching rows loaded. Later changes to
            ' it are not written back by this method.
            Return dt

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Loads every PRODUCT row into a new dataset under the table name "PRODUCT".
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsPRODUCT

        Try

            ' No WHERE and no ORDER BY, so every row is loaded in whatever order the server
            ' returns.
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT]"

            ' clsDsPRODUCT is a new instance per call. Rows from an earlier call are never merged
            ' in.
            Dim ds As New clsDsPRODUCT

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        ' Rows go into the dataset table named "PRODUCT"; if the dataset has no
                        ' table by that name, Fill creates one.
                        da.Fill(ds, "PRODUCT")
                    End Using
                End Using
                cn.Close()
            End Using

            ' The dataset is returned after the connection is disposed, so its contents stay
            ' usable offline.
            Return ds

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' DataSet methods use the GetDataSet prefix, which separates their failures from those
            ' of the DataTable methods.
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Loads every PRODUCT row into a dataset, ordered by the caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsPRODUCT

        Try

            ' The sort text is checked before the SQL is built, under the same rule as the other
            ' sort methods.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                ' Checked before the SQL is built, so a rejected sort text never becomes part of a
                ' statement. The throw is still wrapped by the general Catch below.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' "FROM [PRODUCT] " keeps its trailing space so the ORDER BY joins cleanly. When the
            ' sort text is blank, the empty branch only leaves a harmless trailing space.
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT] " & _
                    If(String.IsNullOrWhiteSpace(strOrderBy), "", "ORDER BY " & strOrderBy)

            Dim ds As New clsDsPRODUCT

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        ' The same "PRODUCT" table name as GetDataSet is used, so every dataset
                        ' method fills the same named table and callers can read it the same way.
                        da.Fill(ds, "PRODUCT")
                    End Using
                End Using
                cn.Close()
            End Using

            Return ds

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A sort rejection, a connection failure and a query error all arrive here as one
            ' ApplicationException type. The InnerException tells which one happened.
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Exact-match filter as in GetDataTable, with the result placed in a dataset.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsPRODUCT

        Try

            Dim aslWhere As New List(Of String)
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT]"

            ' Same exact-match rules as GetDataTable. Every parameter name must be a PRODUCT
            ' column with a leading '@', or the call fails.
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    objParam.ParameterName)
                End If
                aslWhere.Add("[" & objParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & objParam.ParameterName)
            Next

            ' With no parameters this overload returns every row, just as the parameterless
            ' GetDataSet does.
            If aslWhere.Count > 0 Then strSQL &= " WHERE " & Join(aslWhere.ToArray(), " AND ")

            Dim ds As New clsDsPRODUCT

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    ' These parameter objects now belong to this command's collection. Build fresh
                    ' ones before passing equal filters to another of these methods.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        ' Rows go into the "PRODUCT" table of the new dataset, matched to its
                        ' columns by name.
                        da.Fill(ds, "PRODUCT")
                    End Using
                End Using
                cn.Close()
            End Using

            Return ds

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Exact-match filter and caller's ORDER BY text, with the result placed in a dataset.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsPRODUCT

        Try

            Dim aslWhere As New List(Of String)
            Dim strSQL As String = _
                    "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], " & _
                    "[SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], " & _
                    "[PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], " & _
                    "[SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], " & _
                    "[RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], " & _
                    "[HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], " & _
                    "[NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], " & _
                    "[SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], " & _
                    "[Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
                    "FROM [PRODUCT]"

            ' The filter loop matches GetDataSet. Only the ORDER BY handling that follows is new.
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    objParam.ParameterName)
                End If
                aslWhere.Add("[" & objParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & objParam.ParameterName)
            Next

            ' With @COMPANY_ID and @BRANCH_ID, the SQL gets " WHERE [COMPANY_ID] = @COMPANY_ID AND
            ' [BRANCH_ID] = @BRANCH_ID", ahead of any ORDER BY.
            If aslWhere.Count > 0 Then strSQL &= " WHERE " & Join(aslWhere.ToArray(), " AND ")

            ' The ORDER BY text is checked after the WHERE clause is built and appended last.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                ' A bad parameter name fails in the loop above before the sort text is ever
                ' checked. When both are wrong, the caller sees only the parameter error.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' Only non-blank text adds ORDER BY. Null and whitespace-only text both give an
            ' unsorted result.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            Dim ds As New clsDsPRODUCT

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        ' Fill runs the filtered and sorted query. The rows keep the server's
                        ' ORDER BY sequence inside the "PRODUCT" table.
                        da.Fill(ds, "PRODUCT")
                    End Using
                End Using
                cn.Close()
            End Using

            Return ds

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wraps any failure from the steps above, with the original exception kept as
            ' InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & _
                ex.Message, ex)
        End Try

    End Function

End Class
