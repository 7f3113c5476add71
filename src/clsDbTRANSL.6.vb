Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSL

#Region "Database Manipulation Methods"

    ''' <summary>
    ''' Writes every column of TRANSL in one statement inside the caller's transaction. The caller
    ''' owns the connection and the transaction; this method neither opens, commits nor rolls back.
    ''' A connection with a pending local transaction rejects commands not given that transaction,
    ''' so stTransaction must be the one open on scConnection.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intRECNUM As Integer, ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, ByVal intID As Integer, ByVal intTRANSH_ID As Integer, ByVal intPRODDTL_ID As Integer, ByVal intGLCHART_ID As Integer, ByVal intACCOUNT_ID As Integer, ByVal intSALETYPE_ID As Integer, ByVal dtENT_DATE As Date, ByVal dtPOST_DATE As Date, ByVal shtYEAR As Short, ByVal shtPERIOD As Short, ByVal strDESC As String, ByVal decQTY As Decimal, ByVal decQTY_DEL_DOCKET As Decimal, ByVal decQTY_PRE_SOLD As Decimal, ByVal decQTY_LAYBY As Decimal, ByVal decQTY_BACK_ORDER As Decimal, ByVal decQTY_ORDERED As Decimal, ByVal decQTY_RECEIVED As Decimal, ByVal decQTY_CREDITED As Decimal, ByVal decHOURS_WORKED As Decimal, ByVal strUSE_PACK_QTY As String, ByVal intPACK_QTY As Integer, ByVal intORDERL_ID As Integer, ByVal strPRE_SOLD_FLAG As String, ByVal decRRP As Decimal, ByVal decUNIT_PRICE As Decimal, ByVal decAMOUNT As Decimal, ByVal decUNIT_COST As Decimal, ByVal decSALES_TAX As Decimal, ByVal decUNIT_TAX_COS As Decimal, ByVal decTAX_CLAIMABLE As Decimal, ByVal strDEPOSIT As String, ByVal decDEPOSIT_AMOUNT As Decimal, ByVal intDEPOSIT_ID As Integer, ByVal shtDEPOSIT_CR_TYPE As Short, ByVal intORIGINAL_INV As Integer, ByVal strSOURCE As String, ByVal strTYPE As String, ByVal strNOTES As String, ByVal strRO_NOTES As String, ByVal intCR_INV_JOB_CARD As Integer, ByVal decTAX_DIFFERENCE As Decimal, ByVal decCOST_DIFFERENCE As Decimal, ByVal decTAX_ON_CRINV As Decimal, ByVal intVEHICLES_ID As Integer, ByVal strCOST_TYPE As String, ByVal intKIT As Integer, ByVal intPROMO_REC As Integer, ByVal decSHIPPING_COST As Decimal, ByVal decDUTY As Decimal, ByVal strFILLED As String, ByVal shtPUMP As Short, ByVal decSTOCKFILE_PRICE As Decimal, ByVal strCONTROL_NUMBER As String, ByVal strGST_TYPE As String, ByVal intFOR_BRANCH As Integer, ByVal intWRECKTRH_ID As Integer, ByVal intWRECKTRl_ID As Integer, ByVal intBO_RECEIVE_ID As Integer, ByVal intSUBLET_ID As Integer, ByVal strFORCE_GST As String, ByVal intRECON_REC As Integer, ByVal intPOSITION As Integer, ByVal decFOREIGN_AMOUNT As Decimal, ByVal decHOLDBACK_AMT As Decimal, ByVal decCLAIM_AMT As Decimal, ByVal decBONUS_AMT As Decimal, ByVal intJOBCODE_ID As Integer, ByVal intReconL_ID As Integer, ByVal intBackOrd_TransL As Integer, ByVal strSERIAL_NO As String, ByVal intLOYALTY_POINTS As Integer, ByVal strLOYALTY_ACC_OR_RED As String, ByVal strPARTS_ALLOCATED As String, ByVal strFOR_SVC_CLAIM As String, ByVal strFOR_BILLBACK As String, ByVal strBILLBACK_REASON As String, ByVal strRoyRel_Approv_No As String, ByVal decRoyRel_AgreedAmt As Decimal, ByVal decUnit_Price_Orig As Decimal, ByVal intSYNC_TOKEN As Integer?, ByVal intSYNC_NEW_REC As Integer?)

        ' Holds only the fixed UPDATE text; every value travels in a parameter, never concatenated
        ' into the text, so quotes or other characters in strings such as DESC or NOTES can't
        ' alter the statement.
        Dim strSqlString As String

        ' Covers both building the command and executing it, so a missing parameter value, an
        ' out-of-range date, a lost connection or a rejected transaction all reach the catches
        ' below.
        Try
            ' Each @name in this text needs a matching parameter added below, and the two lists
            ' must change together. A name without a parameter fails at execution with an
            ' undeclared variable error.
            strSqlString = "UPDATE [TRANSL]" & _
                    " SET [COMPANY_ID] = @COMPANY_ID" & _
                    ", [BRANCH_ID] = @BRANCH_ID" & _
                    ", [ID] = @ID" & _
                    ", [TRANSH_ID] = @TRANSH_ID" & _
                    ", [PRODDTL_ID] = @PRODDTL_ID" & _
                    ", [GLCHART_ID] = @GLCHART_ID" & _
                    ", [ACCOUNT_ID] = @ACCOUNT_ID" & _
                    ", [SALETYPE_ID] = @SALETYPE_ID" & _
                    ", [ENT_DATE] = @ENT_DATE" & _
                    ", [POST_DATE] = @POST_DATE" & _
                    ", [YEAR] = @YEAR" & _
                    ", [PERIOD] = @PERIOD" & _
                    ", [DESC] = @DESC" & _
                    ", [QTY] = @QTY" & _
                    ", [QTY_DEL_DOCKET] = @QTY_DEL_DOCKET" & _
                    ", [QTY_PRE_SOLD] = @QTY_PRE_SOLD" & _
                    ", [QTY_LAYBY] = @QTY_LAYBY" & _
                    ", [QTY_BACK_ORDER] = @QTY_BACK_ORDER" & _
                    ", [QTY_ORDERED] = @QTY_ORDERED" & _
                    ", [QTY_RECEIVED] = @QTY_RECEIVED" & _
                    ", [QTY_CREDITED] = @QTY_CREDITED" & _
                    ", [HOURS_WORKED] = @HOURS_WORKED" & _
                    ", [USE_PACK_QTY] = @USE_PACK_QTY" & _
                    ", [PACK_QTY] = @PACK_QTY" & _
                    ", [ORDERL_ID] = @ORDERL_ID" & _
                    ", [PRE_SOLD_FLAG] = @PRE_SOLD_FLAG" & _
                    ", [RRP] = @RRP" & _
                    ", [UNIT_PRICE] = @UNIT_PRICE" & _
                    ", [AMOUNT] = @AMOUNT" & _
                    ", [UNIT_COST] = @UNIT_COST" & _
                    ", [SALES_TAX] = @SALES_TAX" & _
                    ", [UNIT_TAX_COS] = @UNIT_TAX_COS" & _
                    ", [TAX_CLAIMABLE] = @TAX_CLAIMABLE" & _
                    ", [DEPOSIT] = @DEPOSIT" & _
                    ", [DEPOSIT_AMOUNT] = @DEPOSIT_AMOUNT" & _
                    ", [DEPOSIT_ID] = @DEPOSIT_ID" & _
                    ", [DEPOSIT_CR_TYPE] = @DEPOSIT_CR_TYPE" & _
                    ", [ORIGINAL_INV] = @ORIGINAL_INV" & _
                    ", [SOURCE] = @SOURCE" & _
                    ", [TYPE] = @TYPE" & _
                    ", [NOTES] = @NOTES" & _
                    ", [RO_NOTES] = @RO_NOTES" & _
                    ", [CR_INV_JOB_CARD] = @CR_INV_JOB_CARD" & _
                    ", [TAX_DIFFERENCE] = @TAX_DIFFERENCE" & _
                    ", [COST_DIFFERENCE] = @COST_DIFFERENCE" & _
                    ", [TAX_ON_CRINV] = @TAX_ON_CRINV" & _
                    ", [VEHICLES_ID] = @VEHICLES_ID" & _
                    ", [COST_TYPE] = @COST_TYPE" & _
                    ", [KIT] = @KIT" & _
                    ", [PROMO_REC] = @PROMO_REC" & _
                    ", [SHIPPING_COST] = @SHIPPING_COST" & _
                    ", [DUTY] = @DUTY" & _
                    ", [FILLED] = @FILLED" & _
                    ", [PUMP] = @PUMP" & _
                    ", [STOCKFILE_PRICE] = @STOCKFILE_PRICE" & _
                    ", [CONTROL_NUMBER] = @CONTROL_NUMBER" & _
                    ", [GST_TYPE] = @GST_TYPE" & _
                    ", [FOR_BRANCH] = @FOR_BRANCH" & _
                    ", [WRECKTRH_ID] = @WRECKTRH_ID" & _
                    ", [WRECKTRl_ID] = @WRECKTRl_ID" & _
                    ", [BO_RECEIVE_ID] = @BO_RECEIVE_ID" & _
                    ", [SUBLET_ID] = @SUBLET_ID" & _
                    ", [FORCE_GST] = @FORCE_GST" & _
                    ", [RECON_REC] = @RECON_REC" & _
                    ", [POSITION] = @POSITION" & _
                    ", [FOREIGN_AMOUNT] = @FOREIGN_AMOUNT" & _
                    ", [HOLDBACK_AMT] = @HOLDBACK_AMT" & _
                    ", [CLAIM_AMT] = @CLAIM_AMT" & _
                    ", [BONUS_AMT] = @BONUS_AMT" & _
                    ", [JOBCODE_ID] = @JOBCODE_ID" & _
                    ", [ReconL_ID] = @ReconL_ID" & _
                    ", [BackOrd_TransL] = @BackOrd_TransL" & _
                    ", [SERIAL_NO] = @SERIAL_NO" & _
                    ", [LOYALTY_POINTS] = @LOYALTY_POINTS" & _
                    ", [LOYALTY_ACC_OR_RED] = @LOYALTY_ACC_OR_RED" & _
                    ", [PARTS_ALLOCATED] = @PARTS_ALLOCATED" & _
                    ", [FOR_SVC_CLAIM] = @FOR_SVC_CLAIM" & _
                    ", [FOR_BILLBACK] = @FOR_BILLBACK" & _
                    ", [BILLBACK_REASON] = @BILLBACK_REASON" & _
                    ", [RoyRel_Approv_No] = @RoyRel_Approv_No" & _
                    ", [RoyRel_AgreedAmt] = @RoyRel_AgreedAmt" & _
                    ", [Unit_Price_Orig] = @Unit_Price_Orig" & _
                    ", [SYNC_TOKEN] = @SYNC_TOKEN" & _
                    ", [SYNC_NEW_REC] = @SYNC_NEW_REC" & _
                    " WHERE [RECNUM] = @RECNUM"

            ' Passing stTransaction enlists the command in the caller's transaction, so the write
            ' becomes permanent only when the caller commits. The Using disposes the command even
            ' when execution throws, but the connection stays open because the caller owns it.
            Using scCommand As New SqlCommand(strSqlString, scConnection, stTransaction)

                ' Date arguments go in as DateTime, whose range starts far later than that of
                ' Date. A Date left at its default value is out of range, and the execute fails.
                scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                ' RECNUM only selects the row through the WHERE clause and is never itself
                ' updated. ID is an ordinary column in the SET list, so changing intID rewrites
                ' that column but does not change which row is matched.
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                scCommand.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                scCommand.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                scCommand.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                scCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                ' A DateTime column keeps time of day but stores it rounded to steps of roughly
                ' three milliseconds, so a value read back may differ slightly from the one
                ' written here.
                scCommand.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                scCommand.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                ' Short and smallint share the range -32768 to 32767, so any Short argument fits
                ' YEAR and PERIOD without conversion errors.
                scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                ' Only DESC and the two sync columns turn Nothing into DBNull. Any other string
                ' argument left as Nothing leaves its parameter without a value, which SqlClient
                ' reports as not supplied, so callers pass empty strings instead.
                If strDESC Is Nothing Then
                    ' The VarChar parameter gets no explicit size, so SqlClient sizes it from the
                    ' value. A string longer than the DESC column is then rejected or cut by the
                    ' server, not here.
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If
                ' No precision or scale is set on any Decimal parameter, so each value goes over
                ' with its own digits. The server converts it to the column's type, and a value
                ' too large for that column fails the whole update with an arithmetic overflow.
                scCommand.Parameters.Add("@QTY", SqlDbType.Decimal).Value = decQTY
                scCommand.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                scCommand.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                scCommand.Parameters.Add("@QTY_LAYBY", SqlDbType.Decimal).Value = decQTY_LAYBY
                scCommand.Parameters.Add("@QTY_BACK_ORDER", SqlDbType.Decimal).Value = decQTY_BACK_ORDER
                scCommand.Parameters.Add("@QTY_ORDERED", SqlDbType.Decimal).Value = decQTY_ORDERED
                scCommand.Parameters.Add("@QTY_RECEIVED", SqlDbType.Decimal).Value = decQTY_RECEIVED
                scCommand.Parameters.Add("@QTY_CREDITED", SqlDbType.Decimal).Value = decQTY_CREDITED
                scCommand.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
                ' The flag columns sent as Char take the string exactly as given; nothing here
                ' checks its length or its allowed values.
                scCommand.Parameters.Add("@USE_PACK_QTY", SqlDbType.Char).Value = strUSE_PACK_QTY
                scCommand.Parameters.Add("@PACK_QTY", SqlDbType.Int).Value = intPACK_QTY
                scCommand.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                scCommand.Parameters.Add("@PRE_SOLD_FLAG", SqlDbType.Char).Value = strPRE_SOLD_FLAG
                scCommand.Parameters.Add("@RRP", SqlDbType.Decimal).Value = decRRP
                scCommand.Parameters.Add("@UNIT_PRICE", SqlDbType.Decimal).Value = decUNIT_PRICE
                scCommand.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                scCommand.Parameters.Add("@UNIT_COST", SqlDbType.Decimal).Value = decUNIT_COST
                scCommand.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                scCommand.Parameters.Add("@UNIT_TAX_COS", SqlDbType.Decimal).Value = decUNIT_TAX_COS
                scCommand.Parameters.Add("@TAX_CLAIMABLE", SqlDbType.Decimal).Value = decTAX_CLAIMABLE
                scCommand.Parameters.Add("@DEPOSIT", SqlDbType.Char).Value = strDEPOSIT
                scCommand.Parameters.Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
                scCommand.Parameters.Add("@DEPOSIT_ID", SqlDbType.Int).Value = intDEPOSIT_ID
                ' Sent as SmallInt like YEAR and PERIOD, so the Short argument needs no range
                ' check.
                scCommand.Parameters.Add("@DEPOSIT_CR_TYPE", SqlDbType.SmallInt).Value = shtDEPOSIT_CR_TYPE
                scCommand.Parameters.Add("@ORIGINAL_INV", SqlDbType.Int).Value = intORIGINAL_INV
                ' SOURCE, TYPE, NOTES and RO_NOTES go in as VarChar with no declared size, so
                ' SqlClient sizes each from its own value.
                scCommand.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                scCommand.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                scCommand.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                scCommand.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
                scCommand.Parameters.Add("@CR_INV_JOB_CARD", SqlDbType.Int).Value = intCR_INV_JOB_CARD
                scCommand.Parameters.Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
                scCommand.Parameters.Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
                scCommand.Parameters.Add("@TAX_ON_CRINV", SqlDbType.Decimal).Value = decTAX_ON_CRINV
                scCommand.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
                ' Sent as Char like the other flag columns, so a Nothing argument here stays
                ' Nothing and is not mapped to DBNull.
                scCommand.Parameters.Add("@COST_TYPE", SqlDbType.Char).Value = strCOST_TYPE
                scCommand.Parameters.Add("@KIT", SqlDbType.Int).Value = intKIT
                scCommand.Parameters.Add("@PROMO_REC", SqlDbType.Int).Value = intPROMO_REC
                scCommand.Parameters.Add("@SHIPPING_COST", SqlDbType.Decimal).Value = decSHIPPING_COST
                scCommand.Parameters.Add("@DUTY", SqlDbType.Decimal).Value = decDUTY
                scCommand.Parameters.Add("@FILLED", SqlDbType.Char).Value = strFILLED
                scCommand.Parameters.Add("@PUMP", SqlDbType.SmallInt).Value = shtPUMP
                scCommand.Parameters.Add("@STOCKFILE_PRICE", SqlDbType.Decimal).Value = decSTOCKFILE_PRICE
                scCommand.Parameters.Add("@CONTROL_NUMBER", SqlDbType.Char).Value = strCONTROL_NUMBER
                scCommand.Parameters.Add("@GST_TYPE", SqlDbType.Char).Value = strGST_TYPE
                scCommand.Parameters.Add("@FOR_BRANCH", SqlDbType.Int).Value = intFOR_BRANCH
                scCommand.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                ' The parameter name must be spelled exactly like the @WRECKTRl_ID marker in the
                ' statement text, lowercase l included, so the two stay paired.
                scCommand.Parameters.Add("@WRECKTRl_ID", SqlDbType.Int).Value = intWRECKTRl_ID
                scCommand.Parameters.Add("@BO_RECEIVE_ID", SqlDbType.Int).Value = intBO_RECEIVE_ID
                scCommand.Parameters.Add("@SUBLET_ID", SqlDbType.Int).Value = intSUBLET_ID
                scCommand.Parameters.Add("@FORCE_GST", SqlDbType.Char).Value = strFORCE_GST
                scCommand.Parameters.Add("@RECON_REC", SqlDbType.Int).Value = intRECON_REC
                scCommand.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                ' FOREIGN_AMOUNT and the amounts after it follow the same Decimal rule as QTY: no
                ' precision is set, and a value too large for its column fails the statement.
                scCommand.Parameters.Add("@FOREIGN_AMOUNT", SqlDbType.Decimal).Value = decFOREIGN_AMOUNT
                scCommand.Parameters.Add("@HOLDBACK_AMT", SqlDbType.Decimal).Value = decHOLDBACK_AMT
                scCommand.Parameters.Add("@CLAIM_AMT", SqlDbType.Decimal).Value = decCLAIM_AMT
                scCommand.Parameters.Add("@BONUS_AMT", SqlDbType.Decimal).Value = decBONUS_AMT
                scCommand.Parameters.Add("@JOBCODE_ID", SqlDbType.Int).Value = intJOBCODE_ID
                scCommand.Parameters.Add("@ReconL_ID", SqlDbType.Int).Value = intReconL_ID
                scCommand.Parameters.Add("@BackOrd_TransL", SqlDbType.Int).Value = intBackOrd_TransL
                ' SERIAL_NO is VarChar, unlike most neighbouring text columns, which go in as
                ' fixed-length Char.
                scCommand.Parameters.Add("@SERIAL_NO", SqlDbType.VarChar).Value = strSERIAL_NO
                scCommand.Parameters.Add("@LOYALTY_POINTS", SqlDbType.Int).Value = intLOYALTY_POINTS
                scCommand.Parameters.Add("@LOYALTY_ACC_OR_RED", SqlDbType.Char).Value = strLOYALTY_ACC_OR_RED
                scCommand.Parameters.Add("@PARTS_ALLOCATED", SqlDbType.Char).Value = strPARTS_ALLOCATED
                scCommand.Parameters.Add("@FOR_SVC_CLAIM", SqlDbType.Char).Value = strFOR_SVC_CLAIM
                scCommand.Parameters.Add("@FOR_BILLBACK", SqlDbType.Char).Value = strFOR_BILLBACK
                scCommand.Parameters.Add("@BILLBACK_REASON", SqlDbType.Char).Value = strBILLBACK_REASON
                scCommand.Parameters.Add("@RoyRel_Approv_No", SqlDbType.VarChar).Value = strRoyRel_Approv_No
                ' A Decimal like the other amounts, so a value too large for the column fails the
                ' statement.
                scCommand.Parameters.Add("@RoyRel_AgreedAmt", SqlDbType.Decimal).Value = decRoyRel_AgreedAmt
                scCommand.Parameters.Add("@Unit_Price_Orig", SqlDbType.Decimal).Value = decUnit_Price_Orig
                ' A Nullable with no value stands for NULL; otherwise the boxed Integer is sent.
                If intSYNC_TOKEN Is Nothing Then
                    ' Adding the parameter in both branches keeps @SYNC_TOKEN declared either way.
                    ' Only the value differs between DBNull and the number.
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                ' SYNC_NEW_REC follows the same rule as SYNC_TOKEN: a Nullable with no value
                ' writes NULL, and any other value writes the number.
                If intSYNC_NEW_REC Is Nothing Then
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If

                ' The affected-row count is discarded. A RECNUM that matches no row therefore
                ' completes without error and writes nothing, and callers can't tell that case
                ' from a successful update.
                scCommand.ExecuteNonQuery()

            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown untouched so it is not wrapped in ApplicationException. The runtime raises
            ' it again at the end of any catch block anyway.
            Throw
        Catch ex As Exception
            ' The original exception stays as InnerException, so the SqlException number and stack
            ' survive the wrap.
            Throw New System.ApplicationException("clsDbTRANSL.Update: Error updating record in table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter())

        ' Collects one "[column] = @column" fragment per non-key parameter, in the order the
        ' caller passed them.
        Dim strSqlParts As List(Of String)
        Dim strSqlString As String

        strSqlParts = New List(Of String)

        ' The name check, building the SQL and executing it all sit inside this Try, so every
        ' failure leaves the method as an ApplicationException.
        Try

            ' Construct the update SQL from the parameters
            For Each spSqlParam As SqlParameter In aspParams
                ' This exception is raised inside the Try, so the catch below wraps it again and
                ' callers see it behind the "Error updating record" prefix. A Nothing entry also
                ' fails here, as a wrapped NullReferenceException.
                If Not spSqlParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParam.ParameterName)
                ' The name goes straight into the SQL text between brackets, so it must be the
                ' exact column name. If @RECNUM is the only parameter, the SET list is empty just
                ' as when none is passed, and the statement fails.
                If spSqlParam.ParameterName <> "@RECNUM" Then strSqlParts.Add("[" & spSqlParam.ParameterName.TrimStart("@"c) & "] = " & spSqlParam.ParameterName)
            Next
            ' With no parameters the SET list is empty and the server rejects it. A name given
            ' twice also fails, because a column may appear only once in a SET list.
            strSqlString = "UPDATE [TRANSL] SET " & String.Join(", ", strSqlParts.ToArray) & " WHERE [RECNUM] = @RECNUM"

            ' As in the fixed Update, the command joins the caller's transaction, and the caller
            ' keeps ownership of the connection.
            Using scCommand As New SqlCommand(strSqlString, scConnection, stTransaction)

                ' An SqlParameter can belong to only one command's collection, so the caller's
                ' parameter objects can't be added to a later command; build new ones for each
                ' call. To write NULL, values must be DBNull.Value, not Nothing.
                scCommand.Parameters.AddRange(aspParams)
                ' Again the row count is dropped, so a RECNUM with no matching row goes unnoticed.
                scCommand.ExecuteNonQuery()

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbTRANSL.Update: Error updating record in table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reads through its own connection from g_strConnectionString, so it is not part of any
    ''' transaction passed to Update. Returns Nothing when the table is empty. With no ORDER BY, the
    ''' server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrTRANSL

        Dim strSqlString As String
        ' Starts as Nothing and is set only when Fill returns at least one row. It is declared
        ' outside the Try so the Return after End Try can reach it.
        Dim drTRANSL As clsDrTRANSL = Nothing

        ' Any failure in opening, querying or filling is wrapped below with the GetDataRow prefix,
        ' and the inner exception is kept.
        Try
            ' Fill matches these columns to clsDtTRANSL by name, so this list must keep the
            ' table's column names.
            strSqlString = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            ' Establish connection and command objects and open connection
            Using scConnection As New SqlConnection(g_strConnectionString)
                ' The connection is opened before Fill. Fill then leaves it open, and the Using
                ' closes it even when Fill throws.
                scConnection.Open()

                ' No transaction is passed, so this command runs outside any transaction the
                ' caller may hold on another connection.
                Using scCommand As New SqlCommand(strSqlString, scConnection)

                    ' Establish data adapter/data table objects and fill data table
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        ' The typed table gets its columns and types from clsDtTRANSL, and Fill
                        ' then adds the result rows to it.
                        Using dtTRANSL As New clsDtTRANSL
                            ' With no WHERE clause, Fill loads every row of TRANSL into memory,
                            ' although only the first row is kept.
                            sdaDataAdapter.Fill(dtTRANSL)

                            ' Transfer contents of data table to class object
                            If dtTRANSL.Rows.Count > 0 Then

                                ' The cast relies on clsDtTRANSL creating its rows as clsDrTRANSL.
                                drTRANSL = CType(dtTRANSL.Rows(0), clsDrTRANSL)
                            End If

                        End Using
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A ThreadAbortException passes through unwrapped here too, as in Update.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped, with the original exception kept as InnerException.
            Throw New System.ApplicationException("clsDbTRANSL.GetDataRow: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Returns the first filled row, or Nothing when the table is empty.
        Return (drTRANSL)

    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDrTRANSL

        Dim strSqlString As String
        Dim drTRANSL As clsDrTRANSL = Nothing
        Dim spSqlParam As SqlParameter
        ' One "[column] = @column" condition per parameter, all combined with AND.
        Dim strWhere As List(Of String)

        strWhere = New List(Of String)

        ' Only the name check, building the SQL and the query itself sit inside this Try; the
        ' empty list is created before it.
        Try
            ' This column list must match the one in the parameterless overload, since both fill
            ' the same typed table by column name.
            strSqlString = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"

            ' Set up WHERE clause with parameters
            For Each spSqlParam In aspParams
                ' A Nothing entry or a bad name fails here and is wrapped by the catch below, the
                ' same way as in Update.
                If Not spSqlParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParam.ParameterName)
                ' A parameter set to DBNull.Value never matches under the default ANSI_NULLS
                ' setting, since "=" against NULL is never true. Rows with NULL in a filtered
                ' column cannot be found this way.
                strWhere.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] = " & spSqlParam.ParameterName)
            Next
            ' The WHERE clause is added only when a condition exists, so an empty call never
            ' produces a dangling " WHERE ". Every condition must hold for a row to match.
            If strWhere.Count > 0 Then strSqlString = strSqlString & " WHERE " & Join(strWhere.ToArray, " AND ")

            ' Establish connection and command objects and open connection
            Using scConnection As New SqlConnection(g_strConnectionString)
                ' A fresh connection from g_strConnectionString, so the read can't see the
                ' caller's uncommitted Update. If this thread holds such an Update on a matching
                ' row, the read can wait on that transaction's locks until the command times out,
                ' unless the database reads committed row versions.
                scConnection.Open()

                ' Runs outside any transaction, like the parameterless overload.
                Using scCommand As New SqlCommand(strSqlString, scConnection)

                    ' As in Update, these parameter objects stay tied to this command and must be
                    ' recreated for another call.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Establish data adapter/data table objects and fill data table
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        ' The typed table sets the column types that Fill loads into.
                        Using dtTRANSL As New clsDtTRANSL
                            ' Every matching row is loaded, though only the first is kept.
                            sdaDataAdapter.Fill(dtTRANSL)

                            ' Transfer contents of data table to class object
                            If dtTRANSL.Rows.Count > 0 Then

                                ' The same cast rule applies here: it needs clsDtTRANSL to create
                                ' its rows as clsDrTRANSL.
                                drTRANSL = CType(dtTRANSL.Rows(0), clsDrTRANSL)
                            End If

                        End Using
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown untouched, as in the other methods.
            Throw
        Catch ex As Exception
            ' Failures in this overload get the same GetDataRow prefix as the parameterless one,
            ' and the original exception is kept as InnerException.
            Throw New System.ApplicationException("clsDbTRANSL.GetDataRow: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try

        ' Nothing means no row matched every condition.
        Return (drTRANSL)

    End Function

#End Region

End Class
