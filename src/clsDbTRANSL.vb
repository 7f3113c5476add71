' Writes one row to the TRANSL table by mapping each argument of Insert onto a same-named SQL
' parameter and running a single parameterized INSERT. Each call opens its own connection from the
' shared g_strConnectionString, executes once and disposes the connection and command through
' Using blocks. Only DESC and the two nullable sync columns can be stored as NULL; every other
' argument is sent as given. Any failure comes back to the caller either unchanged, for a thread
' abort, or as an ApplicationException that carries the original error as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSL

    ''' <summary>
    ''' inserts a record into table "TRANSL"
    ''' </summary>
    Friend Shared Sub Insert(ByVal intRECNUM As Integer, ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, ByVal intID As Integer, ByVal intTRANSH_ID As Integer, ByVal intPRODDTL_ID As Integer, ByVal intGLCHART_ID As Integer, ByVal intACCOUNT_ID As Integer, ByVal intSALETYPE_ID As Integer, ByVal dtENT_DATE As Date, ByVal dtPOST_DATE As Date, ByVal shtYEAR As Short, ByVal shtPERIOD As Short, ByVal strDESC As String, ByVal decQTY As Decimal, ByVal decQTY_DEL_DOCKET As Decimal, ByVal decQTY_PRE_SOLD As Decimal, ByVal decQTY_LAYBY As Decimal, ByVal decQTY_BACK_ORDER As Decimal, ByVal decQTY_ORDERED As Decimal, ByVal decQTY_RECEIVED As Decimal, ByVal decQTY_CREDITED As Decimal, ByVal decHOURS_WORKED As Decimal, ByVal strUSE_PACK_QTY As String, ByVal intPACK_QTY As Integer, ByVal intORDERL_ID As Integer, ByVal strPRE_SOLD_FLAG As String, ByVal decRRP As Decimal, ByVal decUNIT_PRICE As Decimal, ByVal decAMOUNT As Decimal, ByVal decUNIT_COST As Decimal, ByVal decSALES_TAX As Decimal, ByVal decUNIT_TAX_COS As Decimal, ByVal decTAX_CLAIMABLE As Decimal, ByVal strDEPOSIT As String, ByVal decDEPOSIT_AMOUNT As Decimal, ByVal intDEPOSIT_ID As Integer, ByVal shtDEPOSIT_CR_TYPE As Short, ByVal intORIGINAL_INV As Integer, ByVal strSOURCE As String, ByVal strTYPE As String, ByVal strNOTES As String, ByVal strRO_NOTES As String, ByVal intCR_INV_JOB_CARD As Integer, ByVal decTAX_DIFFERENCE As Decimal, ByVal decCOST_DIFFERENCE As Decimal, ByVal decTAX_ON_CRINV As Decimal, ByVal intVEHICLES_ID As Integer, ByVal strCOST_TYPE As String, ByVal intKIT As Integer, ByVal intPROMO_REC As Integer, ByVal decSHIPPING_COST As Decimal, ByVal decDUTY As Decimal, ByVal strFILLED As String, ByVal shtPUMP As Short, ByVal decSTOCKFILE_PRICE As Decimal, ByVal strCONTROL_NUMBER As String, ByVal strGST_TYPE As String, ByVal intFOR_BRANCH As Integer, ByVal intWRECKTRH_ID As Integer, ByVal intWRECKTRl_ID As Integer, ByVal intBO_RECEIVE_ID As Integer, ByVal intSUBLET_ID As Integer, ByVal strFORCE_GST As String, ByVal intRECON_REC As Integer, ByVal intPOSITION As Integer, ByVal decFOREIGN_AMOUNT As Decimal, ByVal decHOLDBACK_AMT As Decimal, ByVal decCLAIM_AMT As Decimal, ByVal decBONUS_AMT As Decimal, ByVal intJOBCODE_ID As Integer, ByVal intReconL_ID As Integer, ByVal intBackOrd_TransL As Integer, ByVal strSERIAL_NO As String, ByVal intLOYALTY_POINTS As Integer, ByVal strLOYALTY_ACC_OR_RED As String, ByVal strPARTS_ALLOCATED As String, ByVal strFOR_SVC_CLAIM As String, ByVal strFOR_BILLBACK As String, ByVal strBILLBACK_REASON As String, ByVal strRoyRel_Approv_No As String, ByVal decRoyRel_AgreedAmt As Decimal, ByVal decUnit_Price_Orig As Decimal, ByVal intSYNC_TOKEN As Nullable(Of Integer), ByVal intSYNC_NEW_REC As Nullable(Of Integer))
        ' Everything from building the command to executing it sits inside this Try, so errors
        ' from opening the connection, setting parameters or the server all reach the same two
        ' Catch clauses.
        Try
            ' The column list and the VALUES list hold the same names in the same order, and each
            ' @name is added exactly once below. A column added here needs a matching
            ' Parameters.Add, or the server rejects the statement for an undeclared variable.
            ' Names such as DESC, YEAR, TYPE and POSITION are bracketed because they are T-SQL
            ' keywords and would not parse as bare identifiers.
            Dim strQuery As String = "INSERT INTO [TRANSL] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @TRANSH_ID, @PRODDTL_ID, @GLCHART_ID, @ACCOUNT_ID, @SALETYPE_ID, @ENT_DATE, @POST_DATE, @YEAR, @PERIOD, @DESC, @QTY, @QTY_DEL_DOCKET, @QTY_PRE_SOLD, @QTY_LAYBY, @QTY_BACK_ORDER, @QTY_ORDERED, @QTY_RECEIVED, @QTY_CREDITED, @HOURS_WORKED, @USE_PACK_QTY, @PACK_QTY, @ORDERL_ID, @PRE_SOLD_FLAG, @RRP, @UNIT_PRICE, @AMOUNT, @UNIT_COST, @SALES_TAX, @UNIT_TAX_COS, @TAX_CLAIMABLE, @DEPOSIT, @DEPOSIT_AMOUNT, @DEPOSIT_ID, @DEPOSIT_CR_TYPE, @ORIGINAL_INV, @SOURCE, @TYPE, @NOTES, @RO_NOTES, @CR_INV_JOB_CARD, @TAX_DIFFERENCE, @COST_DIFFERENCE, @TAX_ON_CRINV, @VEHICLES_ID, @COST_TYPE, @KIT, @PROMO_REC, @SHIPPING_COST, @DUTY, @FILLED, @PUMP, @STOCKFILE_PRICE, @CONTROL_NUMBER, @GST_TYPE, @FOR_BRANCH, @WRECKTRH_ID, @WRECKTRl_ID, @BO_RECEIVE_ID, @SUBLET_ID, @FORCE_GST, @RECON_REC, @POSITION, @FOREIGN_AMOUNT, @HOLDBACK_AMT, @CLAIM_AMT, @BONUS_AMT, @JOBCODE_ID, @ReconL_ID, @BackOrd_TransL, @SERIAL_NO, @LOYALTY_POINTS, @LOYALTY_ACC_OR_RED, @PARTS_ALLOCATED, @FOR_SVC_CLAIM, @FOR_BILLBACK, @BILLBACK_REASON, @RoyRel_Approv_No, @RoyRel_AgreedAmt, @Unit_Price_Orig, @SYNC_TOKEN, @SYNC_NEW_REC)"
            ' A new connection is opened per call, and this method attaches no SqlTransaction of
            ' its own. Several lines written by separate calls are therefore not bundled into one
            ' unit by this code.
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                ' The command is bound to the connection opened just above. The Using ensures it
                ' is disposed even when ExecuteNonQuery throws.
                Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
                    ' Integer identifiers have no Nothing option, so a caller's 0 is written as 0
                    ' rather than NULL.
                    sqlCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    sqlCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    sqlCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    sqlCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                    sqlCommand.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                    sqlCommand.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                    sqlCommand.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    sqlCommand.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                    sqlCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    ' SqlDbType.DateTime accepts a narrower range than .NET Date. An unset Date
                    ' (Date.MinValue) falls outside it and makes the command fail, which reaches
                    ' the caller as the wrapped ApplicationException.
                    sqlCommand.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                    sqlCommand.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                    ' Short maps directly to SmallInt, so any value the Short parameter can hold
                    ' fits this column type without conversion.
                    sqlCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                    sqlCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                    ' DESC is the only ordinary string column given a Nothing check. Nothing
                    ' becomes DBNull.Value, so the column is stored as NULL instead of the
                    ' parameter being left without a value.
                    If strDESC Is Nothing Then
                        sqlCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If
                    ' Decimal parameters are added without Precision or Scale, so what is sent
                    ' follows the value passed. Any rounding to the column's scale is left to the
                    ' server.
                    sqlCommand.Parameters.Add("@QTY", SqlDbType.Decimal).Value = decQTY
                    sqlCommand.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                    sqlCommand.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                    sqlCommand.Parameters.Add("@QTY_LAYBY", SqlDbType.Decimal).Value = decQTY_LAYBY
                    sqlCommand.Parameters.Add("@QTY_BACK_ORDER", SqlDbType.Decimal).Value = decQTY_BACK_ORDER
                    sqlCommand.Parameters.Add("@QTY_ORDERED", SqlDbType.Decimal).Value = decQTY_ORDERED
                    sqlCommand.Parameters.Add("@QTY_RECEIVED", SqlDbType.Decimal).Value = decQTY_RECEIVED
                    sqlCommand.Parameters.Add("@QTY_CREDITED", SqlDbType.Decimal).Value = decQTY_CREDITED
                    sqlCommand.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
                    ' Char and VarChar parameters are added without a Size, so the length sent
                    ' follows the string passed. For these strings there is no Nothing check: a
                    ' Nothing value leaves the parameter with no value, which SqlClient rejects at
                    ' execution, so callers must pass a real string here.
                    sqlCommand.Parameters.Add("@USE_PACK_QTY", SqlDbType.Char).Value = strUSE_PACK_QTY
                    sqlCommand.Parameters.Add("@PACK_QTY", SqlDbType.Int).Value = intPACK_QTY
                    sqlCommand.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                    sqlCommand.Parameters.Add("@PRE_SOLD_FLAG", SqlDbType.Char).Value = strPRE_SOLD_FLAG
                    sqlCommand.Parameters.Add("@RRP", SqlDbType.Decimal).Value = decRRP
                    sqlCommand.Parameters.Add("@UNIT_PRICE", SqlDbType.Decimal).Value = decUNIT_PRICE
                    sqlCommand.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                    sqlCommand.Parameters.Add("@UNIT_COST", SqlDbType.Decimal).Value = decUNIT_COST
                    sqlCommand.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                    sqlCommand.Parameters.Add("@UNIT_TAX_COS", SqlDbType.Decimal).Value = decUNIT_TAX_COS
                    sqlCommand.Parameters.Add("@TAX_CLAIMABLE", SqlDbType.Decimal).Value = decTAX_CLAIMABLE
                    sqlCommand.Parameters.Add("@DEPOSIT", SqlDbType.Char).Value = strDEPOSIT
                    sqlCommand.Parameters.Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
                    sqlCommand.Parameters.Add("@DEPOSIT_ID", SqlDbType.Int).Value = intDEPOSIT_ID
                    sqlCommand.Parameters.Add("@DEPOSIT_CR_TYPE", SqlDbType.SmallInt).Value = shtDEPOSIT_CR_TYPE
                    sqlCommand.Parameters.Add("@ORIGINAL_INV", SqlDbType.Int).Value = intORIGINAL_INV
                    ' SOURCE, TYPE, NOTES and RO_NOTES are VarChar, unlike the single-character
                    ' flags above that use Char.
                    sqlCommand.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                    sqlCommand.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                    sqlCommand.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                    sqlCommand.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
                    sqlCommand.Parameters.Add("@CR_INV_JOB_CARD", SqlDbType.Int).Value = intCR_INV_JOB_CARD
                    sqlCommand.Parameters.Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
                    sqlCommand.Parameters.Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
                    sqlCommand.Parameters.Add("@TAX_ON_CRINV", SqlDbType.Decimal).Value = decTAX_ON_CRINV
                    sqlCommand.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
                    sqlCommand.Parameters.Add("@COST_TYPE", SqlDbType.Char).Value = strCOST_TYPE
                    sqlCommand.Parameters.Add("@KIT", SqlDbType.Int).Value = intKIT
                    sqlCommand.Parameters.Add("@PROMO_REC", SqlDbType.Int).Value = intPROMO_REC
                    sqlCommand.Parameters.Add("@SHIPPING_COST", SqlDbType.Decimal).Value = decSHIPPING_COST
                    sqlCommand.Parameters.Add("@DUTY", SqlDbType.Decimal).Value = decDUTY
                    sqlCommand.Parameters.Add("@FILLED", SqlDbType.Char).Value = strFILLED
                    sqlCommand.Parameters.Add("@PUMP", SqlDbType.SmallInt).Value = shtPUMP
                    sqlCommand.Parameters.Add("@STOCKFILE_PRICE", SqlDbType.Decimal).Value = decSTOCKFILE_PRICE
                    sqlCommand.Parameters.Add("@CONTROL_NUMBER", SqlDbType.Char).Value = strCONTROL_NUMBER
                    sqlCommand.Parameters.Add("@GST_TYPE", SqlDbType.Char).Value = strGST_TYPE
                    sqlCommand.Parameters.Add("@FOR_BRANCH", SqlDbType.Int).Value = intFOR_BRANCH
                    sqlCommand.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                    sqlCommand.Parameters.Add("@WRECKTRl_ID", SqlDbType.Int).Value = intWRECKTRl_ID
                    sqlCommand.Parameters.Add("@BO_RECEIVE_ID", SqlDbType.Int).Value = intBO_RECEIVE_ID
                    sqlCommand.Parameters.Add("@SUBLET_ID", SqlDbType.Int).Value = intSUBLET_ID
                    sqlCommand.Parameters.Add("@FORCE_GST", SqlDbType.Char).Value = strFORCE_GST
                    sqlCommand.Parameters.Add("@RECON_REC", SqlDbType.Int).Value = intRECON_REC
                    sqlCommand.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                    sqlCommand.Parameters.Add("@FOREIGN_AMOUNT", SqlDbType.Decimal).Value = decFOREIGN_AMOUNT
                    sqlCommand.Parameters.Add("@HOLDBACK_AMT", SqlDbType.Decimal).Value = decHOLDBACK_AMT
                    sqlCommand.Parameters.Add("@CLAIM_AMT", SqlDbType.Decimal).Value = decCLAIM_AMT
                    sqlCommand.Parameters.Add("@BONUS_AMT", SqlDbType.Decimal).Value = decBONUS_AMT
                    sqlCommand.Parameters.Add("@JOBCODE_ID", SqlDbType.Int).Value = intJOBCODE_ID
                    sqlCommand.Parameters.Add("@ReconL_ID", SqlDbType.Int).Value = intReconL_ID
                    sqlCommand.Parameters.Add("@BackOrd_TransL", SqlDbType.Int).Value = intBackOrd_TransL
                    sqlCommand.Parameters.Add("@SERIAL_NO", SqlDbType.VarChar).Value = strSERIAL_NO
                    sqlCommand.Parameters.Add("@LOYALTY_POINTS", SqlDbType.Int).Value = intLOYALTY_POINTS
                    sqlCommand.Parameters.Add("@LOYALTY_ACC_OR_RED", SqlDbType.Char).Value = strLOYALTY_ACC_OR_RED
                    sqlCommand.Parameters.Add("@PARTS_ALLOCATED", SqlDbType.Char).Value = strPARTS_ALLOCATED
                    sqlCommand.Parameters.Add("@FOR_SVC_CLAIM", SqlDbType.Char).Value = strFOR_SVC_CLAIM
                    sqlCommand.Parameters.Add("@FOR_BILLBACK", SqlDbType.Char).Value = strFOR_BILLBACK
                    sqlCommand.Parameters.Add("@BILLBACK_REASON", SqlDbType.Char).Value = strBILLBACK_REASON
                    sqlCommand.Parameters.Add("@RoyRel_Approv_No", SqlDbType.VarChar).Value = strRoyRel_Approv_No
                    sqlCommand.Parameters.Add("@RoyRel_AgreedAmt", SqlDbType.Decimal).Value = decRoyRel_AgreedAmt
                    sqlCommand.Parameters.Add("@Unit_Price_Orig", SqlDbType.Decimal).Value = decUnit_Price_Orig
                    ' The sync columns are the only nullable arguments. A value is unwrapped and
                    ' sent as Int, while an empty Nullable becomes DBNull.Value. For example,
                    ' passing 5 stores 5, and passing Nothing stores NULL.
                    If intSYNC_TOKEN.HasValue Then
                        ' Copying the value into a local Integer passes a plain boxed Integer to
                        ' SqlParameter.Value rather than the Nullable wrapper.
                        Dim intVALUE As Integer = intSYNC_TOKEN.Value
                        sqlCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intVALUE
                    Else
                        ' Without this branch an empty Nullable would leave @SYNC_TOKEN unset, and
                        ' the INSERT would fail for a missing parameter.
                        sqlCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                    End If
                    ' Same pattern as SYNC_TOKEN: a present value is sent as Int and an absent one
                    ' as NULL.
                    If intSYNC_NEW_REC.HasValue Then
                        Dim intVALUE As Integer = intSYNC_NEW_REC.Value
                        sqlCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intVALUE
                    Else
                        sqlCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                    End If
                    ' The affected-row count that ExecuteNonQuery returns is not checked. A row
                    ' the table refuses, for instance through a key or constraint violation,
                    ' raises a SqlException that the generic Catch wraps.
                    sqlCommand.ExecuteNonQuery()
                End Using
                ' The explicit Close runs only on success; the enclosing Using still disposes the
                ' connection when an exception skips this line.
                sqlConnection.Close()
            End Using
        Catch threadEx As Threading.ThreadAbortException
            ' This clause comes before the generic Catch so a thread abort is rethrown with its
            ' original type and stack instead of being wrapped as an ApplicationException.
            Throw
        Catch ex As Exception
            ' The message is prefixed with the method and table and keeps the original text. For
            ' example, a server error "X" becomes "clsDbTRANSL.Insert: Error inserting record to
            ' table "TRANSL": X". The original exception stays reachable through InnerException
            ' for callers that need the SqlException details.
            Throw New ApplicationException("clsDbTRANSL.Insert: Error inserting record to table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub
End Class
