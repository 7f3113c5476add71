' Reads rows from the SQL Server table TRANSL into the typed table clsDtTRANSL, or returns a
' single clsDrTRANSL row. Each method builds the same explicit column SELECT and, if given, adds a
' WHERE clause whose column names come from the names of the SqlParameter objects passed in. The
' Sort methods then append caller-supplied ORDER BY text. Each call opens its own connection from
' g_strConnectionString, fills the table through a SqlDataAdapter and closes the connection, so no
' state carries over between calls. Thread aborts pass through unchanged, and any other failure is
' rethrown as an ApplicationException that keeps the original as InnerException.
Imports Valtatia.VeltaRio.DownloadUtility.clsDbTRANSL.clsDrTRANSL
Imports Valtatia.VeltaRio.DownloadUtility.clsDbTRANSL.clsDtTRANSL
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSL
    ''' <summary>
    ''' Returns the first row whose columns match the given parameters, or Nothing if no row
    ''' matches. String values are compared with LIKE and all other values with =. Every matching
    ''' row is loaded into a temporary table before the first one is taken, and since there is no
    ''' ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrTRANSL

        ' Starts as Nothing so that a query returning zero rows makes the function return Nothing.
        Dim drTRANSL As clsDrTRANSL = Nothing

        Try

            Dim strSQLSelect As String
            Dim sprmSQLParameter As SqlParameter

            ' Holds one condition per parameter; the conditions are joined with AND, so a row must
            ' satisfy all of them.
            Dim lstWhere As New List(Of String)

            'Auto Generated code first ...
            strSQLSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            ' Each parameter name with its "@" stripped is used as the column name. For example,
            ' @DESC with value "BRAKE%" gives "[DESC] LIKE @DESC", and @COMPANY_ID with value 3
            ' gives "[COMPANY_ID] = @COMPANY_ID".
            For Each sprmSQLParameter In aspParams
                ' A name without the leading "@" is rejected before any SQL runs; because this
                ' throw is inside the Try, the caller receives it wrapped in the outer
                ' ApplicationException.
                If Not sprmSQLParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmSQLParameter.ParameterName)
                ElseIf TypeOf sprmSQLParameter.Value Is String Then
                    ' Only values whose runtime type is String get LIKE, so wildcards such as %
                    ' must be part of the value itself. A string with no wildcard behaves as a
                    ' plain match on the whole value. Trim removes "@" from both ends of the name.
                    lstWhere.Add("[" & sprmSQLParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                                    sprmSQLParameter.ParameterName)
                Else
                    ' Numbers, dates, Nothing and DBNull.Value all take this branch, because none
                    ' of them is a String.
                    lstWhere.Add("[" & sprmSQLParameter.ParameterName.Trim("@"c) & "] = " & _
                            sprmSQLParameter.ParameterName)
                End If
            Next
            ' With an empty parameter array the WHERE clause is omitted and the query covers the
            ' whole table.
            If lstWhere.Count > 0 Then
                strSQLSelect = strSQLSelect & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Each call uses a fresh connection. It is opened before Fill, so the adapter leaves
            ' it open, and it is closed explicitly further down.
            Using cnnTable As New SqlConnection(g_strConnectionString)
                cnnTable.Open()
                Using comSelect As New SqlCommand(strSQLSelect, cnnTable)
                    ' The same SqlParameter objects whose names built the WHERE text are attached
                    ' here, so every "@name" in the SQL has a value supplied with the command.
                    comSelect.Parameters.AddRange(aspParams)

                    Using adpTable As New SqlDataAdapter(comSelect)
                        Using dtTRANSL As New clsDtTRANSL
                            ' All matching rows are loaded into the typed table before any of them
                            ' is inspected.
                            adpTable.Fill(dtTRANSL)
                            If dtTRANSL.Rows.Count > 0 Then
                                ' The cast relies on clsDtTRANSL creating its rows as clsDrTRANSL
                                ' instances.
                                drTRANSL = CType(dtTRANSL.Rows(0), clsDrTRANSL)
                            End If
                        End Using
                    End Using

                End Using
                ' This closes the connection on the success path; if anything throws earlier,
                ' leaving the Using block still disposes and closes it.
                cnnTable.Close()
            End Using

        Catch ue As System.Threading.ThreadAbortException

            ' Rethrown as is, so a thread abort is not turned into an ApplicationException by the
            ' general handler that follows.
            Throw

        Catch ex As Exception

            ' Every other failure, including the "@" check above and any SQL error, is wrapped
            ' with the table name and the original message, with the original exception kept as
            ' InnerException.
            Throw New ApplicationException("clsDbTRANSL.GetDataRow: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)

        End Try

        Return drTRANSL

    End Function

    ''' <summary>
    ''' Loads every row of TRANSL with no filter and no ordering, so row order is whatever the
    ''' server returns. A call with no arguments binds to this overload rather than to the
    ''' ParamArray overload below.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtTRANSL

        ' Assigned only inside the Try; every failure leaves by a throw, so the Return is reached
        ' only after Fill has succeeded.
        Dim dtTRANSL As clsDtTRANSL

        Try

            Dim strSQLSelect As String

            ' Each method in this class spells out the column list separately, so adding or
            ' removing a column in the typed table means changing all seven SELECT strings.
            strSQLSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            Using cnnTable As New SqlConnection(g_strConnectionString)
                cnnTable.Open()
                Using comSelect As New SqlCommand(strSQLSelect, cnnTable)
                    Using adpTable As New SqlDataAdapter(comSelect)
                        ' A new typed table is created on each call, so the result shares no rows
                        ' with earlier calls.
                        dtTRANSL = New clsDtTRANSL
                        adpTable.Fill(dtTRANSL)
                    End Using
                End Using
                cnnTable.Close()
            End Using

        Catch ue As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)

        End Try

        Return dtTRANSL


    End Function
    ''' <summary>
    ''' Same as the unfiltered load, but strOrderBy is placed verbatim after ORDER BY. It must be
    ''' valid SQL ordering text such as "[POST_DATE] DESC, [RECNUM]"; it is not sent as a parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtTRANSL

        Dim dtTRANSL As clsDtTRANSL

        Try

            Dim strSQLSelect As String

            ' If strOrderBy is empty, the text ends in "ORDER BY " with nothing after it; the
            ' server rejects this, and the error reaches the caller wrapped by the handler below.
            strSQLSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL] ORDER BY " & strOrderBy

            Using cnnTable As New SqlConnection(g_strConnectionString)
                cnnTable.Open()
                Using comSelect As New SqlCommand(strSQLSelect, cnnTable)
                    Using adpTable As New SqlDataAdapter(comSelect)
                        dtTRANSL = New clsDtTRANSL
                        adpTable.Fill(dtTRANSL)
                    End Using
                End Using
                cnnTable.Close()
            End Using

        Catch ue As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)

        End Try

        Return dtTRANSL


    End Function
    ''' <summary>
    ''' Returns every row in which each parameter's column equals its value, with the conditions
    ''' joined by AND. Unlike the Like methods, string values are also compared with =, so % and _
    ''' have no wildcard meaning here.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtTRANSL

        Dim dtTRANSL As clsDtTRANSL

        Try

            Dim strSQLSelect As String
            Dim sprmSQLParameter As SqlParameter

            Dim lstWhere As New List(Of String)

            'Auto Generated code first ...
            strSQLSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            ' For example, @BRANCH_ID = 2 and @PERIOD = 7 produce "WHERE [BRANCH_ID] = @BRANCH_ID
            ' AND [PERIOD] = @PERIOD".
            For Each sprmSQLParameter In aspParams
                If Not sprmSQLParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmSQLParameter.ParameterName)
                Else
                    lstWhere.Add("[" & sprmSQLParameter.ParameterName.Trim("@"c) & "] = " & _
                            sprmSQLParameter.ParameterName)
                End If
            Next
            ' An empty parameter array returns the whole table, the same result as the
            ' parameterless overload.
            If lstWhere.Count > 0 Then
                strSQLSelect = strSQLSelect & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnnTable As New SqlConnection(g_strConnectionString)
                cnnTable.Open()
                Using comSelect As New SqlCommand(strSQLSelect, cnnTable)

                    ' These must be the same objects that were checked above, so each name in the
                    ' WHERE text is bound to its value.
                    comSelect.Parameters.AddRange(aspParams)
                    Using adpTable As New SqlDataAdapter(comSelect)
                        dtTRANSL = New clsDtTRANSL
                        adpTable.Fill(dtTRANSL)
                    End Using

                End Using
                cnnTable.Close()
            End Using

        Catch ue As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)

        End Try

        ' The returned table may hold zero rows, but it is never Nothing when this line is
        ' reached.
        Return dtTRANSL


    End Function
    ''' <summary>
    ''' Applies the equality filter of the overload above, then the caller's ordering text. The
    ''' WHERE clause is built first so that ORDER BY follows it, as SQL requires.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtTRANSL

        Dim dtTRANSL As clsDtTRANSL

        Try

            Dim strSQLSelect As String
            Dim sprmSQLParameter As SqlParameter

            Dim lstWhere As New List(Of String)

            'Auto Generated code first ...
            strSQLSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            For Each sprmSQLParameter In aspParams
                If Not sprmSQLParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmSQLParameter.ParameterName)
                Else
                    lstWhere.Add("[" & sprmSQLParameter.ParameterName.Trim("@"c) & "] = " & _
                            sprmSQLParameter.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQLSelect = strSQLSelect & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' For example, strOrderBy "[ENT_DATE]" with one parameter @ACCOUNT_ID produces "...
            ' FROM [TRANSL] WHERE [ACCOUNT_ID] = @ACCOUNT_ID ORDER BY [ENT_DATE]".
            strSQLSelect = strSQLSelect & " ORDER BY " & strOrderBy
            Using cnnTable As New SqlConnection(g_strConnectionString)
                cnnTable.Open()
                Using comSelect As New SqlCommand(strSQLSelect, cnnTable)

                    ' Binding happens after the full SQL text, including ORDER BY, has been
                    ' assembled; the ordering text itself carries no parameters.
                    comSelect.Parameters.AddRange(aspParams)
                    Using adpTable As New SqlDataAdapter(comSelect)
                        dtTRANSL = New clsDtTRANSL
                        adpTable.Fill(dtTRANSL)
                    End Using

                End Using
                cnnTable.Close()
            End Using

        Catch ue As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)

        End Try

        Return dtTRANSL


    End Function
    ''' <summary>
    ''' Uses the same LIKE-or-equals filter as GetDataRowLike but returns every matching row in a
    ''' new typed table instead of only the first. An empty result gives an empty table, not
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtTRANSL

        Dim dtTRANSL As clsDtTRANSL

        Try

            Dim strSQLSelect As String
            Dim sprmSQLParameter As SqlParameter

            Dim lstWhere As New List(Of String)
            'Auto Generated code first ...
            strSQLSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            ' The choice between LIKE and = is made per parameter, so one call can mix them, for
            ' example "[DESC] LIKE @DESC AND [YEAR] = @YEAR".
            For Each sprmSQLParameter In aspParams
                If Not sprmSQLParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmSQLParameter.ParameterName)
                ElseIf TypeOf sprmSQLParameter.Value Is String Then
                    ' The value is used as the pattern as given, so "OIL%" matches descriptions
                    ' that start with OIL, while "OIL" matches only that exact text.
                    lstWhere.Add("[" & sprmSQLParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                                    sprmSQLParameter.ParameterName)
                Else
                    lstWhere.Add("[" & sprmSQLParameter.ParameterName.Trim("@"c) & "] = " & _
                            sprmSQLParameter.ParameterName)
                End If
            Next
            ' Without parameters, this method returns the whole table, just like GetDataTable().
            If lstWhere.Count > 0 Then
                strSQLSelect = strSQLSelect & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnnTable As New SqlConnection(g_strConnectionString)
                cnnTable.Open()
                Using comSelect As New SqlCommand(strSQLSelect, cnnTable)

                    comSelect.Parameters.AddRange(aspParams)
                    Using adpTable As New SqlDataAdapter(comSelect)
                        dtTRANSL = New clsDtTRANSL
                        adpTable.Fill(dtTRANSL)
                    End Using

                End Using
                cnnTable.Close()
            End Using

        Catch ue As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)

        End Try

        Return dtTRANSL


    End Function
    ''' <summary>
    ''' Combines the LIKE-or-equals filter of GetDataTableLike with the verbatim ORDER BY text used
    ''' by the Sort methods.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtTRANSL

        Dim dtTRANSL As clsDtTRANSL

        Try

            Dim strSQLSelect As String
            Dim sprmSQLParameter As SqlParameter

            Dim lstWhere As New List(Of String)
            'Auto Generated code first ...
            strSQLSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            ' As in the other filtered methods, the parameter names become both the bracketed
            ' column names and the placeholders, so they must match TRANSL column names exactly
            ' apart from the "@".
            For Each sprmSQLParameter In aspParams
                If Not sprmSQLParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmSQLParameter.ParameterName)
                ElseIf TypeOf sprmSQLParameter.Value Is String Then
                    lstWhere.Add("[" & sprmSQLParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                                    sprmSQLParameter.ParameterName)
                Else
                    lstWhere.Add("[" & sprmSQLParameter.ParameterName.Trim("@"c) & "] = " & _
                            sprmSQLParameter.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQLSelect = strSQLSelect & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The ordering text goes after the optional WHERE. With no parameters, the result is
            ' the whole table ordered by strOrderBy.
            strSQLSelect = strSQLSelect & " ORDER BY " & strOrderBy
            Using cnnTable As New SqlConnection(g_strConnectionString)
                cnnTable.Open()
                Using comSelect As New SqlCommand(strSQLSelect, cnnTable)

                    ' Binds the caller's parameter objects to the command so that the LIKE and =
                    ' placeholders receive their values.
                    comSelect.Parameters.AddRange(aspParams)
                    Using adpTable As New SqlDataAdapter(comSelect)
                        dtTRANSL = New clsDtTRANSL
                        adpTable.Fill(dtTRANSL)
                    End Using

                End Using
                cnnTable.Close()
            End Using

        Catch ue As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbTRANSL.GetDataTable: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)

        End Try

        ' Returns the filled typed table; a query that matched nothing yields an empty table
        ' rather than Nothing.
        Return dtTRANSL


    End Function
End Class
