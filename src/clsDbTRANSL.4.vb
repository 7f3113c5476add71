Partial Friend NotInheritable Class clsDbTRANSL

    ''' <summary>
    ''' Updates an existing record with the passed values in database table "TRANSL".
    ''' </summary>
    ''' <param name="intRECNUM"> - Record number of the record to be updated</param>
    ''' <param name="intCOMPANY_ID">- Value to be set to field: COMPANY_ID</param>
    ''' <param name="intBRANCH_ID">- Value to be set to field: BRANCH_ID</param>
    ''' <param name="intID">- Value to be set to field: ID</param>
    ''' <param name="intTRANSH_ID">- Value to be set to field: TRANSH_ID</param>
    ''' <param name="intPRODDTL_ID">- Value to be set to field: PRODDTL_ID</param>
    ''' <param name="intGLCHART_ID">- Value to be set to field: GLCHART_ID</param>
    ''' <param name="intACCOUNT_ID">- Value to be set to field: ACCOUNT_ID</param>
    ''' <param name="intSALETYPE_ID">- Value to be set to field: SALETYPE_ID</param>
    ''' <param name="dtENT_DATE">- Value to be set to field: ENT_DATE</param>
    ''' <param name="dtPOST_DATE">- Value to be set to field: POST_DATE</param>
    ''' <param name="shtYEAR">- Value to be set to field: YEAR</param>
    ''' <param name="shtPERIOD">- Value to be set to field: PERIOD</param>
    ''' <param name="strDESC">- Value to be set to field: DESC</param>
    ''' <param name="decQTY">- Value to be set to field: QTY</param>
    ''' <param name="decQTY_DEL_DOCKET">- Value to be set to field: QTY_DEL_DOCKET</param>
    ''' <param name="decQTY_PRE_SOLD">- Value to be set to field: QTY_PRE_SOLD</param>
    ''' <param name="decQTY_LAYBY">- Value to be set to field: QTY_LAYBY</param>
    ''' <param name="decQTY_BACK_ORDER">- Value to be set to field: QTY_BACK_ORDER</param>
    ''' <param name="decQTY_ORDERED">- Value to be set to field: QTY_ORDERED</param>
    ''' <param name="decQTY_RECEIVED">- Value to be set to field: QTY_RECEIVED</param>
    ''' <param name="decQTY_CREDITED">- Value to be set to field: QTY_CREDITED</param>
    ''' <param name="decHOURS_WORKED">- Value to be set to field: HOURS_WORKED</param>
    ''' <param name="strUSE_PACK_QTY">- Value to be set to field: USE_PACK_QTY</param>
    ''' <param name="intPACK_QTY">- Value to be set to field: PACK_QTY</param>
    ''' <param name="intORDERL_ID">- Value to be set to field: ORDERL_ID</param>
    ''' <param name="strPRE_SOLD_FLAG">- Value to be set to field: PRE_SOLD_FLAG</param>
    ''' <param name="decRRP">- Value to be set to field: RRP</param>
    ''' <param name="decUNIT_PRICE">- Value to be set to field: UNIT_PRICE</param>
    ''' <param name="decAMOUNT">- Value to be set to field: AMOUNT</param>
    ''' <param name="decUNIT_COST">- Value to be set to field: UNIT_COST</param>
    ''' <param name="decSALES_TAX">- Value to be set to field: SALES_TAX</param>
    ''' <param name="decUNIT_TAX_COS">- Value to be set to field: UNIT_TAX_COS</param>
    ''' <param name="decTAX_CLAIMABLE">- Value to be set to field: TAX_CLAIMABLE</param>
    ''' <param name="strDEPOSIT">- Value to be set to field: DEPOSIT</param>
    ''' <param name="decDEPOSIT_AMOUNT">- Value to be set to field: DEPOSIT_AMOUNT</param>
    ''' <param name="intDEPOSIT_ID">- Value to be set to field: DEPOSIT_ID</param>
    ''' <param name="shtDEPOSIT_CR_TYPE">- Value to be set to field: DEPOSIT_CR_TYPE</param>
    ''' <param name="intORIGINAL_INV">- Value to be set to field: ORIGINAL_INV</param>
    ''' <param name="strSOURCE">- Value to be set to field: SOURCE</param>
    ''' <param name="strTYPE">- Value to be set to field: TYPE</param>
    ''' <param name="strNOTES">- Value to be set to field: NOTES</param>
    ''' <param name="strRO_NOTES">- Value to be set to field: RO_NOTES</param>
    ''' <param name="intCR_INV_JOB_CARD">- Value to be set to field: CR_INV_JOB_CARD</param>
    ''' <param name="decTAX_DIFFERENCE">- Value to be set to field: TAX_DIFFERENCE</param>
    ''' <param name="decCOST_DIFFERENCE">- Value to be set to field: COST_DIFFERENCE</param>
    ''' <param name="decTAX_ON_CRINV">- Value to be set to field: TAX_ON_CRINV</param>
    ''' <param name="intVEHICLES_ID">- Value to be set to field: VEHICLES_ID</param>
    ''' <param name="strCOST_TYPE">- Value to be set to field: COST_TYPE</param>
    ''' <param name="intKIT">- Value to be set to field: KIT</param>
    ''' <param name="intPROMO_REC">- Value to be set to field: PROMO_REC</param>
    ''' <param name="decSHIPPING_COST">- Value to be set to field: SHIPPING_COST</param>
    ''' <param name="decDUTY">- Value to be set to field: DUTY</param>
    ''' <param name="strFILLED">- Value to be set to field: FILLED</param>
    ''' <param name="shtPUMP">- Value to be set to field: PUMP</param>
    ''' <param name="decSTOCKFILE_PRICE">- Value to be set to field: STOCKFILE_PRICE</param>
    ''' <param name="strCONTROL_NUMBER">- Value to be set to field: CONTROL_NUMBER</param>
    ''' <param name="strGST_TYPE">- Value to be set to field: GST_TYPE</param>
    ''' <param name="intFOR_BRANCH">- Value to be set to field: FOR_BRANCH</param>
    ''' <param name="intWRECKTRH_ID">- Value to be set to field: WRECKTRH_ID</param>
    ''' <param name="intWRECKTRl_ID">- Value to be set to field: WRECKTRl_ID</param>
    ''' <param name="intBO_RECEIVE_ID">- Value to be set to field: BO_RECEIVE_ID</param>
    ''' <param name="intSUBLET_ID">- Value to be set to field: SUBLET_ID</param>
    ''' <param name="strFORCE_GST">- Value to be set to field: FORCE_GST</param>
    ''' <param name="intRECON_REC">- Value to be set to field: RECON_REC</param>
    ''' <param name="intPOSITION">- Value to be set to field: POSITION</param>
    ''' <param name="decFOREIGN_AMOUNT">- Value to be set to field: FOREIGN_AMOUNT</param>
    ''' <param name="decHOLDBACK_AMT">- Value to be set to field: HOLDBACK_AMT</param>
    ''' <param name="decCLAIM_AMT">- Value to be set to field: CLAIM_AMT</param>
    ''' <param name="decBONUS_AMT">- Value to be set to field: BONUS_AMT</param>
    ''' <param name="intJOBCODE_ID">- Value to be set to field: JOBCODE_ID</param>
    ''' <param name="intReconL_ID">- Value to be set to field: ReconL_ID</param>
    ''' <param name="intBackOrd_TransL">- Value to be set to field: BackOrd_TransL</param>
    ''' <param name="strSERIAL_NO">- Value to be set to field: SERIAL_NO</param>
    ''' <param name="intLOYALTY_POINTS">- Value to be set to field: LOYALTY_POINTS</param>
    ''' <param name="strLOYALTY_ACC_OR_RED">- Value to be set to field: LOYALTY_ACC_OR_RED</param>
    ''' <param name="strPARTS_ALLOCATED">- Value to be set to field: PARTS_ALLOCATED</param>
    ''' <param name="strFOR_SVC_CLAIM">- Value to be set to field: FOR_SVC_CLAIM</param>
    ''' <param name="strFOR_BILLBACK">- Value to be set to field: FOR_BILLBACK</param>
    ''' <param name="strBILLBACK_REASON">- Value to be set to field: BILLBACK_REASON</param>
    ''' <param name="strRoyRel_Approv_No">- Value to be set to field: RoyRel_Approv_No</param>
    ''' <param name="decRoyRel_AgreedAmt">- Value to be set to field: RoyRel_AgreedAmt</param>
    ''' <param name="decUnit_Price_Orig">- Value to be set to field: Unit_Price_Orig</param>
    ''' <param name="intSYNC_TOKEN">- Value to be set to field: SYNC_TOKEN</param>
    ''' <param name="intSYNC_NEW_REC">- Value to be set to field: SYNC_NEW_REC</param>
    ''' <exception cref="System.ApplicationException">If any exception is thrown.</exception>
    Friend Shared Sub Update(ByVal intRECNUM As Int32, ByVal intCOMPANY_ID As Int32, ByVal intBRANCH_ID As Int32, ByVal intID As Int32, ByVal intTRANSH_ID As Int32, ByVal intPRODDTL_ID As Int32, ByVal intGLCHART_ID As Int32, ByVal intACCOUNT_ID As Int32, ByVal intSALETYPE_ID As Int32, ByVal dtENT_DATE As Date, ByVal dtPOST_DATE As Date, ByVal shtYEAR As Int16, ByVal shtPERIOD As Int16, ByVal strDESC As String, ByVal decQTY As Decimal, ByVal decQTY_DEL_DOCKET As Decimal, ByVal decQTY_PRE_SOLD As Decimal, ByVal decQTY_LAYBY As Decimal, ByVal decQTY_BACK_ORDER As Decimal, ByVal decQTY_ORDERED As Decimal, ByVal decQTY_RECEIVED As Decimal, ByVal decQTY_CREDITED As Decimal, ByVal decHOURS_WORKED As Decimal, ByVal strUSE_PACK_QTY As String, ByVal intPACK_QTY As Int32, ByVal intORDERL_ID As Int32, ByVal strPRE_SOLD_FLAG As String, ByVal decRRP As Decimal, ByVal decUNIT_PRICE As Decimal, ByVal decAMOUNT As Decimal, ByVal decUNIT_COST As Decimal, ByVal decSALES_TAX As Decimal, ByVal decUNIT_TAX_COS As Decimal, ByVal decTAX_CLAIMABLE As Decimal, ByVal strDEPOSIT As String, ByVal decDEPOSIT_AMOUNT As Decimal, ByVal intDEPOSIT_ID As Int32, ByVal shtDEPOSIT_CR_TYPE As Int16, ByVal intORIGINAL_INV As Int32, ByVal strSOURCE As String, ByVal strTYPE As String, ByVal strNOTES As String, ByVal strRO_NOTES As String, ByVal intCR_INV_JOB_CARD As Int32, ByVal decTAX_DIFFERENCE As Decimal, ByVal decCOST_DIFFERENCE As Decimal, ByVal decTAX_ON_CRINV As Decimal, ByVal intVEHICLES_ID As Int32, ByVal strCOST_TYPE As String, ByVal intKIT As Int32, ByVal intPROMO_REC As Int32, ByVal decSHIPPING_COST As Decimal, ByVal decDUTY As Decimal, ByVal strFILLED As String, ByVal shtPUMP As Int16, ByVal decSTOCKFILE_PRICE As Decimal, ByVal strCONTROL_NUMBER As String, ByVal strGST_TYPE As String, ByVal intFOR_BRANCH As Int32, ByVal intWRECKTRH_ID As Int32, ByVal intWRECKTRl_ID As Int32, ByVal intBO_RECEIVE_ID As Int32, ByVal intSUBLET_ID As Int32, ByVal strFORCE_GST As String, ByVal intRECON_REC As Int32, ByVal intPOSITION As Int32, ByVal decFOREIGN_AMOUNT As Decimal, ByVal decHOLDBACK_AMT As Decimal, ByVal decCLAIM_AMT As Decimal, ByVal decBONUS_AMT As Decimal, ByVal intJOBCODE_ID As Int32, ByVal intReconL_ID As Int32, ByVal intBackOrd_TransL As Int32, ByVal strSERIAL_NO As String, ByVal intLOYALTY_POINTS As Int32, ByVal strLOYALTY_ACC_OR_RED As String, ByVal strPARTS_ALLOCATED As String, ByVal strFOR_SVC_CLAIM As String, ByVal strFOR_BILLBACK As String, ByVal strBILLBACK_REASON As String, ByVal strRoyRel_Approv_No As String, ByVal decRoyRel_AgreedAmt As Decimal, ByVal decUnit_Price_Orig As Decimal, ByVal intSYNC_TOKEN As Int32?, ByVal intSYNC_NEW_REC As Int32?)

        Try
            ' Every @name in this text must have a matching Parameters.Add below, or the server
            ' rejects the statement because a parameter was not supplied. @RECNUM only picks the
            ' row in the WHERE clause, so the key of the row never changes.
            Dim strSQL As String = _
                "UPDATE [TRANSL] SET " & _
                 "[COMPANY_ID] = @COMPANY_ID, " & _
                 "[BRANCH_ID] = @BRANCH_ID, " & _
                 "[ID] = @ID, " & _
                 "[TRANSH_ID] = @TRANSH_ID, " & _
                 "[PRODDTL_ID] = @PRODDTL_ID, " & _
                 "[GLCHART_ID] = @GLCHART_ID, " & _
                 "[ACCOUNT_ID] = @ACCOUNT_ID, " & _
                 "[SALETYPE_ID] = @SALETYPE_ID, " & _
                 "[ENT_DATE] = @ENT_DATE, " & _
                 "[POST_DATE] = @POST_DATE, " & _
                 "[YEAR] = @YEAR, " & _
                 "[PERIOD] = @PERIOD, " & _
                 "[DESC] = @DESC, " & _
                 "[QTY] = @QTY, " & _
                 "[QTY_DEL_DOCKET] = @QTY_DEL_DOCKET, " & _
                 "[QTY_PRE_SOLD] = @QTY_PRE_SOLD, " & _
                 "[QTY_LAYBY] = @QTY_LAYBY, " & _
                 "[QTY_BACK_ORDER] = @QTY_BACK_ORDER, " & _
                 "[QTY_ORDERED] = @QTY_ORDERED, " & _
                 "[QTY_RECEIVED] = @QTY_RECEIVED, " & _
                 "[QTY_CREDITED] = @QTY_CREDITED, " & _
                 "[HOURS_WORKED] = @HOURS_WORKED, " & _
                 "[USE_PACK_QTY] = @USE_PACK_QTY, " & _
                 "[PACK_QTY] = @PACK_QTY, " & _
                 "[ORDERL_ID] = @ORDERL_ID, " & _
                 "[PRE_SOLD_FLAG] = @PRE_SOLD_FLAG, " & _
                 "[RRP] = @RRP, " & _
                 "[UNIT_PRICE] = @UNIT_PRICE, " & _
                 "[AMOUNT] = @AMOUNT, " & _
                 "[UNIT_COST] = @UNIT_COST, " & _
                 "[SALES_TAX] = @SALES_TAX, " & _
                 "[UNIT_TAX_COS] = @UNIT_TAX_COS, " & _
                 "[TAX_CLAIMABLE] = @TAX_CLAIMABLE, " & _
                 "[DEPOSIT] = @DEPOSIT, " & _
                 "[DEPOSIT_AMOUNT] = @DEPOSIT_AMOUNT, " & _
                 "[DEPOSIT_ID] = @DEPOSIT_ID, " & _
                 "[DEPOSIT_CR_TYPE] = @DEPOSIT_CR_TYPE, " & _
                 "[ORIGINAL_INV] = @ORIGINAL_INV, " & _
                 "[SOURCE] = @SOURCE, " & _
                 "[TYPE] = @TYPE, " & _
                 "[NOTES] = @NOTES, " & _
                 "[RO_NOTES] = @RO_NOTES, " & _
                 "[CR_INV_JOB_CARD] = @CR_INV_JOB_CARD, " & _
                 "[TAX_DIFFERENCE] = @TAX_DIFFERENCE, " & _
                 "[COST_DIFFERENCE] = @COST_DIFFERENCE, " & _
                 "[TAX_ON_CRINV] = @TAX_ON_CRINV, " & _
                 "[VEHICLES_ID] = @VEHICLES_ID, " & _
                 "[COST_TYPE] = @COST_TYPE, " & _
                 "[KIT] = @KIT, " & _
                 "[PROMO_REC] = @PROMO_REC, " & _
                 "[SHIPPING_COST] = @SHIPPING_COST, " & _
                 "[DUTY] = @DUTY, " & _
                 "[FILLED] = @FILLED, " & _
                 "[PUMP] = @PUMP, " & _
                 "[STOCKFILE_PRICE] = @STOCKFILE_PRICE, " & _
                 "[CONTROL_NUMBER] = @CONTROL_NUMBER, " & _
                 "[GST_TYPE] = @GST_TYPE, " & _
                 "[FOR_BRANCH] = @FOR_BRANCH, " & _
                 "[WRECKTRH_ID] = @WRECKTRH_ID, " & _
                 "[WRECKTRl_ID] = @WRECKTRl_ID, " & _
                 "[BO_RECEIVE_ID] = @BO_RECEIVE_ID, " & _
                 "[SUBLET_ID] = @SUBLET_ID, " & _
                 "[FORCE_GST] = @FORCE_GST, " & _
                 "[RECON_REC] = @RECON_REC, " & _
                 "[POSITION] = @POSITION, " & _
                 "[FOREIGN_AMOUNT] = @FOREIGN_AMOUNT, " & _
                 "[HOLDBACK_AMT] = @HOLDBACK_AMT, " & _
                 "[CLAIM_AMT] = @CLAIM_AMT, " & _
                 "[BONUS_AMT] = @BONUS_AMT, " & _
                 "[JOBCODE_ID] = @JOBCODE_ID, " & _
                 "[ReconL_ID] = @ReconL_ID, " & _
                 "[BackOrd_TransL] = @BackOrd_TransL, " & _
                 "[SERIAL_NO] = @SERIAL_NO, " & _
                 "[LOYALTY_POINTS] = @LOYALTY_POINTS, " & _
                 "[LOYALTY_ACC_OR_RED] = @LOYALTY_ACC_OR_RED, " & _
                 "[PARTS_ALLOCATED] = @PARTS_ALLOCATED, " & _
                 "[FOR_SVC_CLAIM] = @FOR_SVC_CLAIM, " & _
                 "[FOR_BILLBACK] = @FOR_BILLBACK, " & _
                 "[BILLBACK_REASON] = @BILLBACK_REASON, " & _
                 "[RoyRel_Approv_No] = @RoyRel_Approv_No, " & _
                 "[RoyRel_AgreedAmt] = @RoyRel_AgreedAmt, " & _
                 "[Unit_Price_Orig] = @Unit_Price_Orig, " & _
                 "[SYNC_TOKEN] = @SYNC_TOKEN, " & _
                 "[SYNC_NEW_REC] = @SYNC_NEW_REC" & _
                 " WHERE [RECNUM] = @RECNUM"

            ' A new connection is opened for each call. End Using disposes it, including when
            ' ExecuteNonQuery throws, so no connection is left open on the error path.
            Using csCn As New SqlClient.SqlConnection(g_strConnectionString)
                csCn.Open()

                Using csCmd As New SqlClient.SqlCommand(strSQL, csCn)
                    ' This value picks the row in the WHERE clause, so it must be the record
                    ' number of an existing row.
                    csCmd.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    csCmd.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    csCmd.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    csCmd.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                    csCmd.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                    csCmd.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                    csCmd.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    csCmd.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                    csCmd.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    ' SqlDbType.DateTime only accepts dates from 1753-01-01 onward. A default Date
                    ' (0001-01-01) passed for ENT_DATE or POST_DATE fails when the command runs
                    ' and reaches the caller wrapped as an ApplicationException.
                    csCmd.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                    csCmd.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                    csCmd.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                    csCmd.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD

                    ' A Nothing description is written as a database NULL. Only DESC gets this
                    ' mapping; the other string fields pass on whatever the caller sends.
                    If strDESC Is Nothing Then
                        csCmd.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        csCmd.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If
                    csCmd.Parameters.Add("@QTY", SqlDbType.Decimal).Value = decQTY
                    csCmd.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                    csCmd.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                    csCmd.Parameters.Add("@QTY_LAYBY", SqlDbType.Decimal).Value = decQTY_LAYBY
                    csCmd.Parameters.Add("@QTY_BACK_ORDER", SqlDbType.Decimal).Value = decQTY_BACK_ORDER
                    csCmd.Parameters.Add("@QTY_ORDERED", SqlDbType.Decimal).Value = decQTY_ORDERED
                    csCmd.Parameters.Add("@QTY_RECEIVED", SqlDbType.Decimal).Value = decQTY_RECEIVED
                    csCmd.Parameters.Add("@QTY_CREDITED", SqlDbType.Decimal).Value = decQTY_CREDITED
                    csCmd.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
                    csCmd.Parameters.Add("@USE_PACK_QTY", SqlDbType.Char).Value = strUSE_PACK_QTY
                    csCmd.Parameters.Add("@PACK_QTY", SqlDbType.Int).Value = intPACK_QTY
                    csCmd.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                    csCmd.Parameters.Add("@PRE_SOLD_FLAG", SqlDbType.Char).Value = strPRE_SOLD_FLAG
                    csCmd.Parameters.Add("@RRP", SqlDbType.Decimal).Value = decRRP
                    csCmd.Parameters.Add("@UNIT_PRICE", SqlDbType.Decimal).Value = decUNIT_PRICE
                    csCmd.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                    csCmd.Parameters.Add("@UNIT_COST", SqlDbType.Decimal).Value = decUNIT_COST
                    csCmd.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                    csCmd.Parameters.Add("@UNIT_TAX_COS", SqlDbType.Decimal).Value = decUNIT_TAX_COS
                    csCmd.Parameters.Add("@TAX_CLAIMABLE", SqlDbType.Decimal).Value = decTAX_CLAIMABLE
                    csCmd.Parameters.Add("@DEPOSIT", SqlDbType.Char).Value = strDEPOSIT
                    csCmd.Parameters.Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
                    csCmd.Parameters.Add("@DEPOSIT_ID", SqlDbType.Int).Value = intDEPOSIT_ID
                    csCmd.Parameters.Add("@DEPOSIT_CR_TYPE", SqlDbType.SmallInt).Value = shtDEPOSIT_CR_TYPE
                    csCmd.Parameters.Add("@ORIGINAL_INV", SqlDbType.Int).Value = intORIGINAL_INV
                    csCmd.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                    csCmd.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                    csCmd.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                    csCmd.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
                    csCmd.Parameters.Add("@CR_INV_JOB_CARD", SqlDbType.Int).Value = intCR_INV_JOB_CARD
                    csCmd.Parameters.Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
                    csCmd.Parameters.Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
                    csCmd.Parameters.Add("@TAX_ON_CRINV", SqlDbType.Decimal).Value = decTAX_ON_CRINV
                    csCmd.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
                    csCmd.Parameters.Add("@COST_TYPE", SqlDbType.Char).Value = strCOST_TYPE
                    csCmd.Parameters.Add("@KIT", SqlDbType.Int).Value = intKIT
                    csCmd.Parameters.Add("@PROMO_REC", SqlDbType.Int).Value = intPROMO_REC
                    csCmd.Parameters.Add("@SHIPPING_COST", SqlDbType.Decimal).Value = decSHIPPING_COST
                    csCmd.Parameters.Add("@DUTY", SqlDbType.Decimal).Value = decDUTY
                    csCmd.Parameters.Add("@FILLED", SqlDbType.Char).Value = strFILLED
                    csCmd.Parameters.Add("@PUMP", SqlDbType.SmallInt).Value = shtPUMP
                    csCmd.Parameters.Add("@STOCKFILE_PRICE", SqlDbType.Decimal).Value = decSTOCKFILE_PRICE
                    csCmd.Parameters.Add("@CONTROL_NUMBER", SqlDbType.Char).Value = strCONTROL_NUMBER
                    csCmd.Parameters.Add("@GST_TYPE", SqlDbType.Char).Value = strGST_TYPE
                    csCmd.Parameters.Add("@FOR_BRANCH", SqlDbType.Int).Value = intFOR_BRANCH
                    csCmd.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                    csCmd.Parameters.Add("@WRECKTRl_ID", SqlDbType.Int).Value = intWRECKTRl_ID
                    csCmd.Parameters.Add("@BO_RECEIVE_ID", SqlDbType.Int).Value = intBO_RECEIVE_ID
                    csCmd.Parameters.Add("@SUBLET_ID", SqlDbType.Int).Value = intSUBLET_ID
                    csCmd.Parameters.Add("@FORCE_GST", SqlDbType.Char).Value = strFORCE_GST
                    csCmd.Parameters.Add("@RECON_REC", SqlDbType.Int).Value = intRECON_REC
                    csCmd.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                    csCmd.Parameters.Add("@FOREIGN_AMOUNT", SqlDbType.Decimal).Value = decFOREIGN_AMOUNT
                    csCmd.Parameters.Add("@HOLDBACK_AMT", SqlDbType.Decimal).Value = decHOLDBACK_AMT
                    csCmd.Parameters.Add("@CLAIM_AMT", SqlDbType.Decimal).Value = decCLAIM_AMT
                    csCmd.Parameters.Add("@BONUS_AMT", SqlDbType.Decimal).Value = decBONUS_AMT
                    csCmd.Parameters.Add("@JOBCODE_ID", SqlDbType.Int).Value = intJOBCODE_ID
                    csCmd.Parameters.Add("@ReconL_ID", SqlDbType.Int).Value = intReconL_ID
                    csCmd.Parameters.Add("@BackOrd_TransL", SqlDbType.Int).Value = intBackOrd_TransL
                    csCmd.Parameters.Add("@SERIAL_NO", SqlDbType.VarChar).Value = strSERIAL_NO
                    csCmd.Parameters.Add("@LOYALTY_POINTS", SqlDbType.Int).Value = intLOYALTY_POINTS
                    csCmd.Parameters.Add("@LOYALTY_ACC_OR_RED", SqlDbType.Char).Value = strLOYALTY_ACC_OR_RED
                    csCmd.Parameters.Add("@PARTS_ALLOCATED", SqlDbType.Char).Value = strPARTS_ALLOCATED
                    csCmd.Parameters.Add("@FOR_SVC_CLAIM", SqlDbType.Char).Value = strFOR_SVC_CLAIM
                    csCmd.Parameters.Add("@FOR_BILLBACK", SqlDbType.Char).Value = strFOR_BILLBACK
                    csCmd.Parameters.Add("@BILLBACK_REASON", SqlDbType.Char).Value = strBILLBACK_REASON
                    csCmd.Parameters.Add("@RoyRel_Approv_No", SqlDbType.VarChar).Value = strRoyRel_Approv_No
                    csCmd.Parameters.Add("@RoyRel_AgreedAmt", SqlDbType.Decimal).Value = decRoyRel_AgreedAmt
                    csCmd.Parameters.Add("@Unit_Price_Orig", SqlDbType.Decimal).Value = decUnit_Price_Orig
                    ' An empty Nullable boxes to Nothing, not to DBNull, so it has to be turned
                    ' into DBNull.Value explicitly to store NULL. With a value it boxes to a plain
                    ' Int32, e.g. 42 is sent as 42.
                    If intSYNC_TOKEN.HasValue = False Then
                        csCmd.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                    Else
                        csCmd.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                    End If
                    ' Same rule as SYNC_TOKEN: no value stores NULL, otherwise the integer is
                    ' stored.
                    If intSYNC_NEW_REC.HasValue = False Then
                        csCmd.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                    Else
                        csCmd.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                    End If

                    ' The affected-row count is not checked. If no row has this RECNUM, nothing is
                    ' updated and no exception is raised.
                    csCmd.ExecuteNonQuery()
                End Using

                csCn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as it is, so an abort keeps its own type and is not
            ' reported as an update error.
            Throw

        Catch ex As Exception
            ' All other failures, including connection and SQL errors, become an
            ' ApplicationException that names the method and table. The original exception is kept
            ' as InnerException.
            Throw New ApplicationException("clsDbTRANSL.Update: Error updating record in table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates an existing record with the passed values in database table "TRANSL".
    ''' </summary>
    ''' <param name="aspParams">Array containing all fieldname SqlParameters to be updated. Must also contain the primary key field param(s).</param>
    ''' <remarks>The array must have the form: {new SqlParameter("@FieldName", FieldValue)}</remarks>
    ''' <exception cref="System.ApplicationException">If any exception is thrown.</exception>
    Friend Shared Sub Update(ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' The SQL text is built from the parameter names, so it always lists exactly the columns
        ' passed in, in the same order.
        Dim strSQL As String
        Dim aliFldParams As New List(Of String)

        ' The Try also covers the name check below, so a badly named parameter reaches the caller
        ' the same way as a database error.
        Try
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The column name is taken from the parameter name by removing the '@'. A name
                ' without it would give a column with no matching placeholder.
                If spParam.ParameterName.StartsWith("@") = False Then
                    ' This exception is caught by the outer handler and wrapped again. The caller
                    ' therefore sees the "clsDbTRANSL.Update" prefix in front of this text.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Each parameter gives one assignment, e.g. "@QTY" gives "[QTY] = @QTY". TrimStart
                ' removes every leading '@', so "@@QTY" would give "[QTY] = @@QTY". The brackets
                ' allow column names that are reserved words, such as DESC, TYPE and POSITION.
                If spParam.ParameterName <> "@RECNUM" Then aliFldParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' For the parameters ("@QTY", 2), ("@AMOUNT", 50) and ("@RECNUM", 7) the text is "UPDATE
            ' [TRANSL] SET [QTY] = @QTY, [AMOUNT] = @AMOUNT WHERE [RECNUM] = @RECNUM". Columns not
            ' passed keep their stored values. With
            ' no parameters the SET list is empty, the server rejects the statement, and the error
            ' comes back as an ApplicationException.
            strSQL = "UPDATE [TRANSL] SET " & String.Join(", ", aliFldParams.ToArray) & " WHERE [RECNUM] = @RECNUM"

            Using csCn As New SqlClient.SqlConnection(g_strConnectionString)
                csCn.Open()

                Using csCmd As New SqlClient.SqlCommand(strSQL, csCn)
                    ' AddRange attaches the caller's own SqlParameter objects to this command. A
                    ' SqlParameter can belong to only one SqlParameterCollection, and disposing
                    ' the command does not detach them. The same instances cannot be passed to
                    ' another command, so callers need new parameters for each call.
                    csCmd.Parameters.AddRange(aspParams)

                    csCmd.ExecuteNonQuery()
                End Using

                csCn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' As in the typed overload, a thread abort is passed on unwrapped.
            Throw

        Catch ex As Exception
            ' The message matches the typed overload, so callers cannot tell from the text which
            ' overload failed. The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbTRANSL.Update: Error updating record in table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub

End Class
