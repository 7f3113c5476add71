' Reads rows of the SQL Server table TRANSL into typed ADO.NET containers: clsDsTRANSL data sets,
' clsDtTRANSL tables or a single clsDrTRANSL row. Every method sends the same fixed SELECT of the
' listed columns. The filtered methods turn each SqlParameter name into a column test joined with
' AND: '=' in the exact methods, and LIKE for string values in the Like methods. GetDataTableSort
' appends a checked ORDER BY instead of a filter. GetRecord and GetRecordLike open their own
' connection from g_strConnectionString, while the GetDataRow, GetDataRowLike and GetDataTable
' methods use a connection the caller supplies and never open or close it themselves. Failures
' other than a thread abort reach the caller as ApplicationException, with the original exception
' kept as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSL

    Friend Shared Function GetRecord( _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsTRANSL

        Try
            Dim strSql As String
            ' Holds one condition per parameter, in the order the parameters were passed; the
            ' conditions are later joined into the WHERE clause.
            Dim lstrWhereClause As New List(Of String)

            'Default statement
            strSql = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"

            'Build WHERE clause
            For Each sp As SqlParameter In aspParams
                ' The leading '@' is required because the same name serves as the SQL variable in
                ' the condition text, so a name such as "ID" is rejected before any SQL is built.
                ' The throw sits inside Try, so it reaches the caller wrapped in the outer
                ' ApplicationException.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            sp.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name, so "@ACCOUNT_ID" yields
                ' "[ACCOUNT_ID] = @ACCOUNT_ID". A parameter whose Value is DBNull.Value produces a
                ' comparison with NULL, which matches no row under SQL Server's default ANSI_NULLS
                ' setting.
                lstrWhereClause.Add( _
                    "[" & sp.ParameterName.Trim(CChar("@")) & "]" & _
                    " = " & sp.ParameterName)
            Next

            ' Joining with " AND " means every condition must hold. For example, parameters
            ' @BRANCH_ID and @YEAR give WHERE [BRANCH_ID] = @BRANCH_ID AND [YEAR] = @YEAR. An
            ' empty ParamArray skips this step and selects all rows.
            If lstrWhereClause.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' The connection is built from the shared g_strConnectionString and disposed at End
            ' Using even when Fill throws, so a failure does not leave this connection open.
            Using scConnection As New SqlConnection( _
                        g_strConnectionString)

                ' The connection is opened before Fill. Because it is already open, Fill leaves it
                ' open, and Close or the Using block shuts it.
                scConnection.Open()

                Using scCommand As New SqlCommand( _
                            strSql, _
                            scConnection)

                    ' Attaches the caller's own SqlParameter objects to this command; they supply
                    ' the values for the @names written into strSql. SqlParameterCollection
                    ' refuses a parameter that already belongs to another collection, so pass
                    ' parameters that have not been added to a different command.
                    scCommand.Parameters.AddRange(aspParams)

                    ' The adapter uses scCommand as its SelectCommand and is given no other
                    ' commands, so it only reads.
                    Using sdaAdapter As New SqlDataAdapter( _
                                scCommand)

                        ' The function's return value is assigned before Fill, so it is a real
                        ' data set object even when the query returns no rows.
                        GetRecord = New clsDsTRANSL

                        ' The DirectCast selects the DataSet overload of Fill, which loads the
                        ' result into the table named "TRANSL" inside the data set.
                        sdaAdapter.Fill( _
                            DirectCast(GetRecord, System.Data.DataSet), _
                            "TRANSL")

                    End Using
                End Using

                ' This Close runs only when the fill succeeds; on an exception, the enclosing
                ' Using still disposes, and so closes, the connection.
                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            'Do nothing

            Throw

        Catch ex As Exception

            ' Every failure except a thread abort ends here, including the '@' check above, a
            ' SqlException or an unknown column name. The message gains the method and table
            ' names, and ex stays available as InnerException. The earlier Catch takes
            ' ThreadAbortException and rethrows it as it is, so it is never wrapped.
            Throw New ApplicationException( _
                        "clsDbTRANSL.GetRecord: Error retrieving data " & _
                        "from table ""TRANSL"": " & _
                        ex.Message, _
                        ex)

        End Try

    End Function

    Friend Shared Function GetRecordLike( _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsTRANSL

        Try

            Dim strSql As String
            ' Conditions are gathered in parameter order and joined with AND below, as in
            ' GetRecord.
            Dim lstrWhereClause As New List(Of String)

            'Default statement
            strSql = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"

            'Build WHERE clause
            For Each sp As SqlParameter In aspParams

                ' Each parameter is checked before its condition is added, so one bad name stops
                ' the call before the database is contacted.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                                "Parameter name missing leading '@'. Parameter: " & _
                                sp.ParameterName)
                End If

                ' The choice follows the runtime type of Value, not SqlDbType. A number held in a
                ' string, such as "42", uses LIKE. Nothing and DBNull.Value are not a String, so
                ' they fall through to '='.
                If TypeOf sp.Value Is String Then
                    lstrWhereClause.Add( _
                        "[" & sp.ParameterName.Trim(CChar("@")) & "]" & _
                        " LIKE " & sp.ParameterName)
                Else
                    ' Numbers, dates, booleans and Char values land here and must match exactly.
                    lstrWhereClause.Add( _
                        "[" & sp.ParameterName.Trim(CChar("@")) & "]" & _
                        " = " & sp.ParameterName)
                End If

            Next

            ' With no parameters, GetRecordLike loads the full table, just as GetRecord does.
            If lstrWhereClause.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' Like GetRecord, this opens a connection of its own from g_strConnectionString and
            ' disposes it at End Using, apart from any connection the caller holds.
            Using scConnection As New SqlConnection( _
                        g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand( _
                            strSql, _
                            scConnection)

                    ' Values travel to the server separately from strSql, so a % or _ inside a
                    ' string value is read as a LIKE pattern character and not as part of the SQL
                    ' text.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter( _
                                scCommand)

                        ' The result is assigned before Fill, so a search with no matches still
                        ' returns an empty data set, not Nothing.
                        GetRecordLike = New clsDsTRANSL

                        sdaAdapter.Fill( _
                            DirectCast(GetRecordLike, System.Data.DataSet), _
                            "TRANSL")

                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            'Do nothing

            Throw

        Catch ex As Exception

            ' Any failure, including the '@' check, is wrapped with the original as
            ' InnerException; ThreadAbortException is rethrown unwrapped by the Catch above.
            Throw New ApplicationException( _
                        "clsDbTRANSL.GetRecord: Error retrieving data " & _
                        "from table ""TRANSL"": " & _
                        ex.Message, _
                        ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns the first row of the whole TRANSL table as a clsDrTRANSL, or Nothing when the table
    ''' is empty. There is no WHERE or ORDER BY, so which row comes first depends on the order SQL
    ''' Server returns and may differ between calls. The connection belongs to the caller and is
    ''' neither opened nor closed here. Every row is read into memory, even though only one is
    ''' returned.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection _
        ) As clsDrTRANSL

        ' Set before Try so the empty-table path, which skips the assignment below, returns
        ' Nothing explicitly.
        GetDataRow = Nothing

        Try

            Dim strSql As String

            'Default statement
            strSql = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"

            ' No parameters are added, so strSql runs as the plain SELECT of all rows on the
            ' caller's connection.
            Using scCommand As New SqlCommand( _
                        strSql, _
                        scConnection)

                Using sdaAdapter As New SqlDataAdapter( _
                            scCommand)

                    ' The working table is local and disposed at End Using; only the single row
                    ' taken from it leaves the method.
                    Using dtTable As New clsDtTRANSL

                        ' Fill opens scConnection only if it is closed, and closes it again
                        ' afterwards; an already open connection is left open for the caller.
                        sdaAdapter.Fill( _
                            dtTable)

                        ' Zero rows leaves GetDataRow as Nothing; with several rows, only Rows(0)
                        ' is returned.
                        If dtTable.Rows.Count > 0 Then

                            ' The cast needs clsDtTRANSL to create its rows as clsDrTRANSL. If it
                            ' does not, an InvalidCastException is raised here and wrapped by the
                            ' Catch below like any other error.
                            GetDataRow = _
                                DirectCast( _
                                    dtTable.Rows(0), _
                                    clsDrTRANSL)

                        End If

                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            'Do nothing

            Throw

        Catch ex As Exception

            ' A Nothing connection makes Fill throw, and that error also arrives here, wrapped
            ' with the method and table names.
            Throw New ApplicationException( _
                        "clsDbTRANSL.GetDataRow: Error retrieving data " & _
                        "from table ""TRANSL"": " & _
                        ex.Message, _
                        ex)

        End Try

    End Function

    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDrTRANSL

        ' The default result is Nothing, which stays in place when no row matches.
        GetDataRow = Nothing

        Try

            Dim strSql As String
            Dim lstrWhereClause As New List(Of String)

            'Default statement
            strSql = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"

            'Build WHERE clause
            For Each sp As SqlParameter In aspParams

                ' Same '@' rule as GetRecord; the check runs before scCommand exists, so nothing
                ' is sent to the server when it fails.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' Only exact-match conditions are built here; string values are not switched to
                ' LIKE, so a value of "BRAKE%" is compared as that literal text.
                lstrWhereClause.Add( _
                    "[" & sp.ParameterName.Trim(CChar("@")) & "]" & _
                    " = " & sp.ParameterName)

            Next

            ' Without parameters, no WHERE clause is added and the first row of the whole table is
            ' returned.
            If lstrWhereClause.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' The command runs on the caller's connection, so this lookup uses that connection
            ' rather than opening one from g_strConnectionString.
            Using scCommand As New SqlCommand( _
                        strSql, _
                        scConnection)

                ' The same SqlParameter objects that named the conditions now supply their values;
                ' the names in strSql and in the collection match by construction.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter( _
                            scCommand)

                    Using dtTable As New clsDtTRANSL

                        sdaAdapter.Fill( _
                            dtTable)

                        ' An empty result keeps the Nothing set at the top; only the first of
                        ' several matches is kept.
                        If dtTable.Rows.Count > 0 Then

                            GetDataRow = _
                                DirectCast( _
                                    dtTable.Rows(0), _
                                    clsDrTRANSL)

                        End If

                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            'Do nothing

            Throw

        Catch ex As Exception

            ' Errors from the '@' check, the cast and the database all reach the caller wrapped,
            ' with the original as InnerException.
            Throw New ApplicationException( _
                        "clsDbTRANSL.GetDataRow: Error retrieving data " & _
                        "from table ""TRANSL"": " & _
                        ex.Message, _
                        ex)

        End Try

    End Function

    ''' <summary>
    ''' The single-row counterpart of GetRecordLike, run on a caller-supplied connection. String
    ''' values use LIKE and other values use '=', and only the first matching row is returned, or
    ''' Nothing. A pattern such as "%" on a string parameter matches every non-NULL value of that
    ''' column, so a broad pattern can match many rows while just one comes back.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDrTRANSL

        ' Nothing is the result whenever the filtered query returns no rows.
        GetDataRowLike = Nothing

        Try

            Dim strSql As String
            Dim lstrWhereClause As New List(Of String)

            'Default statement
            strSql = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"

            'Build WHERE clause
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        sp.ParameterName)
                End If

                ' Uses the same runtime type test as GetRecordLike. For example, a Char value for
                ' @TYPE is not a String, so it is compared with '='.
                If TypeOf sp.Value Is String Then
                    lstrWhereClause.Add( _
                        "[" & sp.ParameterName.Trim(CChar("@")) & "]" & _
                        " LIKE " & sp.ParameterName)
                Else
                    ' Non-string values fall back to exact equality.
                    lstrWhereClause.Add( _
                        "[" & sp.ParameterName.Trim(CChar("@")) & "]" & _
                        " = " & sp.ParameterName)
                End If

            Next

            If lstrWhereClause.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            Using scCommand As New SqlCommand( _
                        strSql, _
                        scConnection)

                ' Parameter values, including any LIKE wildcards, are supplied here rather than
                ' written into strSql.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter( _
                            scCommand)

                    Using dtTable As New clsDtTRANSL

                        ' Fill reads every matching row, although only one is returned below.
                        sdaAdapter.Fill( _
                            dtTable)

                        If dtTable.Rows.Count > 0 Then

                            ' Only Rows(0) is returned, in server order, since the query has no
                            ' ORDER BY.
                            GetDataRowLike = _
                                DirectCast( _
                                    dtTable.Rows(0), _
                                    clsDrTRANSL)

                        End If

                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            'Do nothing

            Throw

        Catch ex As Exception

            ' Wraps every failure with the original as InnerException; a thread abort is rethrown
            ' unwrapped by the Catch above.
            Throw New ApplicationException( _
                        "clsDbTRANSL.GetDataRow: Error retrieving data " & _
                        "from table ""TRANSL"": " & _
                        ex.Message, _
                        ex)

        End Try

    End Function

    ''' <summary>
    ''' Loads every TRANSL row, with all listed columns, into a new clsDtTRANSL on the caller's
    ''' connection, with no filter and no ordering. The table is returned, and the caller owns it
    ''' from then on, unlike GetDataRow, which disposes its working table. An empty TRANSL table
    ''' gives an empty clsDtTRANSL, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection _
        ) As clsDtTRANSL

        Try

            Dim strSql As String

            'Build default statement
            strSql = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"

            ' Bound to the caller's connection; Fill opens and closes it only if it arrives
            ' closed.
            Using scCommand As New SqlCommand( _
                        strSql, _
                        scConnection)

                Using sdaAdapter As New SqlDataAdapter( _
                            scCommand)

                    ' Assigned before Fill, so the returned table exists even with zero rows. If
                    ' Fill throws, the partly filled table is dropped and only the wrapped
                    ' exception reaches the caller.
                    GetDataTable = New clsDtTRANSL

                    ' The typed table's own columns receive the matching SELECT columns by name.
                    sdaAdapter.Fill( _
                        GetDataTable)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            'Do nothing

            Throw

        Catch ex As Exception

            ' Database and connection errors are wrapped, with the original kept as
            ' InnerException.
            Throw New ApplicationException( _
                        "clsDbTRANSL.GetDataTable: Error retrieving data " & _
                        "from table ""TRANSL"": " & _
                        ex.Message, _
                        ex)

        End Try

    End Function

    ''' <summary>
    ''' Like GetDataTable, but appends ORDER BY strOrderBy when it holds anything other than spaces;
    ''' note that the sort text comes before the connection in the argument list. Because strOrderBy
    ''' is placed directly into the SQL, it is first checked against a pattern that allows only
    ''' comma-separated column names, optionally bracketed or dotted, each with an optional ASC or
    ''' DESC. For example, "ENT_DATE DESC, [ID]" passes and sorts by descending ENT_DATE, then by
    ''' ID. "ID-1" or "ID DESC," fails and raises the ArgumentException.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection _
        ) As clsDtTRANSL

        Try

            Dim strSql As String

            'Allow only column names, brackets, commas and sort directions
            ' Nothing or an empty string passes this check and leaves out ORDER BY. This is thrown
            ' inside the Try, so the caller receives it as the InnerException of the
            ' ApplicationException built below, not as an ArgumentException.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, String.Empty), "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' The pattern accepts only the plain space character as a separator, so tabs fail
                ' it; names are made of word characters such as letters, digits and underscore;
                ' and ASC or DESC match in any letter case because of IgnoreCase.
                Throw New ArgumentException( _
                            "Invalid sort expression: " & strOrderBy)
            End If

            'Build default statement
            strSql = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]" & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

            ' ORDER BY is added only when strOrderBy has non-whitespace text; a string of spaces
            ' passes the pattern and yields the rows unsorted, the same as Nothing.
            Using scCommand As New SqlCommand( _
                        strSql, _
                        scConnection)

                Using sdaAdapter As New SqlDataAdapter( _
                            scCommand)

                    ' The result is created before Fill, so an empty table still returns an empty
                    ' clsDtTRANSL.
                    GetDataTableSort = New clsDtTRANSL

                    sdaAdapter.Fill( _
                        GetDataTableSort)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            'Do nothing

            Throw

        Catch ex As Exception

            ' A sort expression that passes the pattern but names an unknown column fails at the
            ' server and arrives here as a SqlException, wrapped in the ApplicationException.
            Throw New ApplicationException( _
                        "clsDbTRANSL.GetDataTable: Error retrieving data " & _
                        "from table ""TRANSL"": " & _
                        ex.Message, _
                        ex)

        End Try

    End Function

End Class
