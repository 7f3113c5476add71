Imports Microsoft.Win32
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Xml.Serialization


Partial Friend NotInheritable Class clsDbTRANSH


    ''' <summary>Inserts a record into the "TRANSH" table in the database.</summary>
    ''' <param name="scConnection">The connection to use for this operation.</param>
    ''' <param name="stTransaction">The transaction to use for this operation.</param>
    ''' <param name="intRECNUM">Value for field RECNUM.</param>
    ''' <param name="intID">Value for field ID.</param>
    ''' <param name="intACCOUNT_ID">Value for field ACCOUNT_ID.</param>
    ''' <param name="intSALESMAN_ID">Value for field SALESMAN_ID.</param>
    ''' <param name="intCOMPANY_ID">Value for field COMPANY_ID.</param>
    ''' <param name="intBRANCH_ID">Value for field BRANCH_ID.</param>
    ''' <param name="intBANK_ID">Value for field BANK_ID.</param>
    ''' <param name="intPAYEE_ID">Value for field PAYEE_ID.</param>
    ''' <param name="intMESSAGES_ID">Value for field MESSAGES_ID.</param>
    ''' <param name="intVEHICLES_ID">Value for field VEHICLES_ID.</param>
    ''' <param name="strREF1">Value for field REF1.</param>
    ''' <param name="strREF2">Value for field REF2.</param>
    ''' <param name="shtLINE_COUNT">Value for field LINE_COUNT.</param>
    ''' <param name="strINVOICE_TYPE">Value for field INVOICE_TYPE.</param>
    ''' <param name="shtINVOICE_STATUS">Value for field INVOICE_STATUS.</param>
    ''' <param name="shtHOURS_STATUS">Value for field HOURS_STATUS.</param>
    ''' <param name="dtENT_DATE">Value for field ENT_DATE.</param>
    ''' <param name="dtPOST_DATE">Value for field POST_DATE.</param>
    ''' <param name="dtREF_DATE">Value for field REF_DATE.</param>
    ''' <param name="shtYEAR">Value for field YEAR.</param>
    ''' <param name="shtPERIOD">Value for field PERIOD.</param>
    ''' <param name="strDESC">Value for field DESC.</param>
    ''' <param name="strDESC2">Value for field DESC2.</param>
    ''' <param name="decAMOUNT">Value for field AMOUNT.</param>
    ''' <param name="decBALANCE">Value for field BALANCE.</param>
    ''' <param name="decCR_INV_BALANCE">Value for field CR_INV_BALANCE.</param>
    ''' <param name="decINTERNAL_AMOUNT">Value for field INTERNAL_AMOUNT.</param>
    ''' <param name="decWARRANTY_AMOUNT">Value for field WARRANTY_AMOUNT.</param>
    ''' <param name="decCOST">Value for field COST.</param>
    ''' <param name="decINTERNAL_COST">Value for field INTERNAL_COST.</param>
    ''' <param name="decWARRANTY_COST">Value for field WARRANTY_COST.</param>
    ''' <param name="decTAX_COST">Value for field TAX_COST.</param>
    ''' <param name="decSUBTOTAL">Value for field SUBTOTAL.</param>
    ''' <param name="decFREIGHT">Value for field FREIGHT.</param>
    ''' <param name="decSALES_TAX">Value for field SALES_TAX.</param>
    ''' <param name="decROUNDING">Value for field ROUNDING.</param>
    ''' <param name="decTAX_DIFFERENCE">Value for field TAX_DIFFERENCE.</param>
    ''' <param name="decCOST_DIFFERENCE">Value for field COST_DIFFERENCE.</param>
    ''' <param name="decSETT_DISCOUNT">Value for field SETT_DISCOUNT.</param>
    ''' <param name="decLAYBY_AMOUNT">Value for field LAYBY_AMOUNT.</param>
    ''' <param name="decPARTS_AMOUNT">Value for field PARTS_AMOUNT.</param>
    ''' <param name="decPARTS_COST">Value for field PARTS_COST.</param>
    ''' <param name="decSERVICE_AMOUNT">Value for field SERVICE_AMOUNT.</param>
    ''' <param name="decSERVICE_COST">Value for field SERVICE_COST.</param>
    ''' <param name="decJOB_AMOUNT">Value for field JOB_AMOUNT.</param>
    ''' <param name="decJOB_COST">Value for field JOB_COST.</param>
    ''' <param name="decCONSUM_AMOUNT">Value for field CONSUM_AMOUNT.</param>
    ''' <param name="decCONSUM_COST">Value for field CONSUM_COST.</param>
    ''' <param name="decSUBLET_AMOUNT">Value for field SUBLET_AMOUNT.</param>
    ''' <param name="decSUBLET_COST">Value for field SUBLET_COST.</param>
    ''' <param name="strSOURCE">Value for field SOURCE.</param>
    ''' <param name="strTYPE">Value for field TYPE.</param>
    ''' <param name="strOUTSTANDING">Value for field OUTSTANDING.</param>
    ''' <param name="strTAX_NUMBER">Value for field TAX_NUMBER.</param>
    ''' <param name="strORDER_NUMBER">Value for field ORDER_NUMBER.</param>
    ''' <param name="decHOURS_WORKED">Value for field HOURS_WORKED.</param>
    ''' <param name="strDESPATCH_BY">Value for field DESPATCH_BY.</param>
    ''' <param name="strDEL_NAME">Value for field DEL_NAME.</param>
    ''' <param name="strDEL_ADDRESS1">Value for field DEL_ADDRESS1.</param>
    ''' <param name="strDEL_ADDRESS2">Value for field DEL_ADDRESS2.</param>
    ''' <param name="strDEL_SUBURB">Value for field DEL_SUBURB.</param>
    ''' <param name="strDEL_STATE">Value for field DEL_STATE.</param>
    ''' <param name="strDEL_POSTCODE">Value for field DEL_POSTCODE.</param>
    ''' <param name="dtFOLLOW_UP_DATE">Value for field FOLLOW_UP_DATE.</param>
    ''' <param name="strSPEEDO">Value for field SPEEDO.</param>
    ''' <param name="strPHONE">Value for field PHONE.</param>
    ''' <param name="strNOTES">Value for field NOTES.</param>
    ''' <param name="strFOLLOW_UP_NOTES">Value for field FOLLOW_UP_NOTES.</param>
    ''' <param name="strRO_NOTES">Value for field RO_NOTES.</param>
    ''' <param name="intPAYTYPES_ID">Value for field PAYTYPES_ID.</param>
    ''' <param name="strEFT">Value for field EFT.</param>
    ''' <param name="shtEFT_STATUS">Value for field EFT_STATUS.</param>
    ''' <param name="shtEFT_ALLOCATION">Value for field EFT_ALLOCATION.</param>
    ''' <param name="strEFT_CHEQUE_NAME">Value for field EFT_CHEQUE_NAME.</param>
    ''' <param name="strEFT_ACCOUNT">Value for field EFT_ACCOUNT.</param>
    ''' <param name="strEFT_BANK_BSB">Value for field EFT_BANK_BSB.</param>
    ''' <param name="decDEPOSIT_AMOUNT">Value for field DEPOSIT_AMOUNT.</param>
    ''' <param name="strPRINT_LABELS">Value for field PRINT_LABELS.</param>
    ''' <param name="decFLOORPLAN_AMT">Value for field FLOORPLAN_AMT.</param>
    ''' <param name="strVEHICLE_DEBTOR">Value for field VEHICLE_DEBTOR.</param>
    ''' <param name="strPRINT_DISCOUNT">Value for field PRINT_DISCOUNT.</param>
    ''' <param name="strDISCOUNT_DESC">Value for field DISCOUNT_DESC.</param>
    ''' <param name="strVEHICLE_SWAP">Value for field VEHICLE_SWAP.</param>
    ''' <param name="decVEHICLE_AMOUNT">Value for field VEHICLE_AMOUNT.</param>
    ''' <param name="shtUSER_CODE">Value for field USER_CODE.</param>
    ''' <param name="decGST_FREE_AMT">Value for field GST_FREE_AMT.</param>
    ''' <param name="decFUEL_AMOUNT">Value for field FUEL_AMOUNT.</param>
    ''' <param name="decFUEL_COST">Value for field FUEL_COST.</param>
    ''' <param name="decLITRES_SOLD">Value for field LITRES_SOLD.</param>
    ''' <param name="intIMPORT_ID">Value for field IMPORT_ID.</param>
    ''' <param name="strDECLARATION">Value for field DECLARATION.</param>
    ''' <param name="strHOLDEN_STATUS">Value for field HOLDEN_STATUS.</param>
    ''' <param name="strCLAIM_TYPE">Value for field CLAIM_TYPE.</param>
    ''' <param name="strFAILURE_CODE">Value for field FAILURE_CODE.</param>
    ''' <param name="strCAUSE_PART">Value for field CAUSE_PART.</param>
    ''' <param name="strPRIMARY_CODE">Value for field PRIMARY_CODE.</param>
    ''' <param name="intDELADD_REC">Value for field DELADD_REC.</param>
    ''' <param name="shtCREDIT_PERIOD">Value for field CREDIT_PERIOD.</param>
    ''' <param name="intOWNER_ID">Value for field OWNER_ID.</param>
    ''' <param name="intVEHACCOUNT_ID">Value for field VEHACCOUNT_ID.</param>
    ''' <param name="strJOB_STATUS">Value for field JOB_STATUS.</param>
    ''' <param name="strPICKER">Value for field PICKER.</param>
    ''' <param name="decPICK_TIME">Value for field PICK_TIME.</param>
    ''' <param name="intGLDEBTOR_ID">Value for field GLDEBTOR_ID.</param>
    ''' <param name="strRECON_STATUS">Value for field RECON_STATUS.</param>
    ''' <param name="intRECON_PRODDTL_ID">Value for field RECON_PRODDTL_ID.</param>
    ''' <param name="strPRINTED">Value for field PRINTED.</param>
    ''' <param name="decDROP_OFF_TIME">Value for field DROP_OFF_TIME.</param>
    ''' <param name="decPICK_UP_TIME">Value for field PICK_UP_TIME.</param>
    ''' <param name="intPOSITION">Value for field POSITION.</param>
    ''' <param name="strBPAY_REFERENCE">Value for field BPAY_REFERENCE.</param>
    ''' <param name="strEFT_REFERENCE">Value for field EFT_REFERENCE.</param>
    ''' <param name="dtPICK_UP_DATE">Value for field PICK_UP_DATE.</param>
    ''' <param name="intVan_ID">Value for field Van_ID.</param>
    ''' <param name="intLOY_ACCRUED_PTS">Value for field LOY_ACCRUED_PTS.</param>
    ''' <param name="intLOY_REDEEMED_PTS">Value for field LOY_REDEEMED_PTS.</param>
    ''' <param name="decLOY_REDEEMED_MNY">Value for field LOY_REDEEMED_MNY.</param>
    ''' <param name="intEXT_SOURCE_ID">Value for field EXT_SOURCE_ID.</param>
    ''' <param name="decDISCOUNT_AMT">Value for field DISCOUNT_AMT.</param>
    ''' <param name="strEXT_SOURCE_TYPE">Value for field EXT_SOURCE_TYPE.</param>
    ''' <param name="intVEH_HOURS">Value for field VEH_HOURS.</param>
    ''' <param name="dtCREATED_TS">Value for field CREATED_TS.</param>
    ''' <param name="strDEL_COUNTRY">Value for field DEL_COUNTRY.</param>
    ''' <param name="strAUTH_NUM">Value for field AUTH_NUM.</param>
    ''' <param name="intSERVER_ID">Value for field SERVER_ID.</param>
    ''' <param name="intSYNC_TOKEN">Value for field SYNC_TOKEN.</param>
    ''' <param name="intSYNC_NEW_REC">Value for field SYNC_NEW_REC.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
            ByVal intRECNUM As Int32, _
            ByVal intID As Int32, _
            ByVal intACCOUNT_ID As Int32, _
            ByVal intSALESMAN_ID As Int32, _
            ByVal intCOMPANY_ID As Int32, _
            ByVal intBRANCH_ID As Int32, _
            ByVal intBANK_ID As Int32, _
            ByVal intPAYEE_ID As Int32, _
            ByVal intMESSAGES_ID As Int32, _
            ByVal intVEHICLES_ID As Int32, _
            ByVal strREF1 As String, _
            ByVal strREF2 As String, _
            ByVal shtLINE_COUNT As Short, _
            ByVal strINVOICE_TYPE As String, _
            ByVal shtINVOICE_STATUS As Short, _
            ByVal shtHOURS_STATUS As Short, _
            ByVal dtENT_DATE As Date, _
            ByVal dtPOST_DATE As Date, _
            ByVal dtREF_DATE As Date, _
            ByVal shtYEAR As Short, _
            ByVal shtPERIOD As Short, _
            ByVal strDESC As String, _
            ByVal strDESC2 As String, _
            ByVal decAMOUNT As Decimal, _
            ByVal decBALANCE As Decimal, _
            ByVal decCR_INV_BALANCE As Decimal, _
            ByVal decINTERNAL_AMOUNT As Decimal, _
            ByVal decWARRANTY_AMOUNT As Decimal, _
            ByVal decCOST As Decimal, _
            ByVal decINTERNAL_COST As Decimal, _
            ByVal decWARRANTY_COST As Decimal, _
            ByVal decTAX_COST As Decimal, _
            ByVal decSUBTOTAL As Decimal, _
            ByVal decFREIGHT As Decimal, _
            ByVal decSALES_TAX As Decimal, _
            ByVal decROUNDING As Decimal, _
            ByVal decTAX_DIFFERENCE As Decimal, _
            ByVal decCOST_DIFFERENCE As Decimal, _
            ByVal decSETT_DISCOUNT As Decimal, _
            ByVal decLAYBY_AMOUNT As Decimal, _
            ByVal decPARTS_AMOUNT As Decimal, _
            ByVal decPARTS_COST As Decimal, _
            ByVal decSERVICE_AMOUNT As Decimal, _
            ByVal decSERVICE_COST As Decimal, _
            ByVal decJOB_AMOUNT As Decimal, _
            ByVal decJOB_COST As Decimal, _
            ByVal decCONSUM_AMOUNT As Decimal, _
            ByVal decCONSUM_COST As Decimal, _
            ByVal decSUBLET_AMOUNT As Decimal, _
            ByVal decSUBLET_COST As Decimal, _
            ByVal strSOURCE As String, _
            ByVal strTYPE As String, _
            ByVal strOUTSTANDING As String, _
            ByVal strTAX_NUMBER As String, _
            ByVal strORDER_NUMBER As String, _
            ByVal decHOURS_WORKED As Decimal, _
            ByVal strDESPATCH_BY As String, _
            ByVal strDEL_NAME As String, _
            ByVal strDEL_ADDRESS1 As String, _
            ByVal strDEL_ADDRESS2 As String, _
            ByVal strDEL_SUBURB As String, _
            ByVal strDEL_STATE As String, _
            ByVal strDEL_POSTCODE As String, _
            ByVal dtFOLLOW_UP_DATE As Date, _
            ByVal strSPEEDO As String, _
            ByVal strPHONE As String, _
            ByVal strNOTES As String, _
            ByVal strFOLLOW_UP_NOTES As String, _
            ByVal strRO_NOTES As String, _
            ByVal intPAYTYPES_ID As Int32, _
            ByVal strEFT As String, _
            ByVal shtEFT_STATUS As Short, _
            ByVal shtEFT_ALLOCATION As Short, _
            ByVal strEFT_CHEQUE_NAME As String, _
            ByVal strEFT_ACCOUNT As String, _
            ByVal strEFT_BANK_BSB As String, _
            ByVal decDEPOSIT_AMOUNT As Decimal, _
            ByVal strPRINT_LABELS As String, _
            ByVal decFLOORPLAN_AMT As Decimal, _
            ByVal strVEHICLE_DEBTOR As String, _
            ByVal strPRINT_DISCOUNT As String, _
            ByVal strDISCOUNT_DESC As String, _
            ByVal strVEHICLE_SWAP As String, _
            ByVal decVEHICLE_AMOUNT As Decimal, _
            ByVal shtUSER_CODE As Short, _
            ByVal decGST_FREE_AMT As Decimal, _
            ByVal decFUEL_AMOUNT As Decimal, _
            ByVal decFUEL_COST As Decimal, _
            ByVal decLITRES_SOLD As Decimal, _
            ByVal intIMPORT_ID As Int32, _
            ByVal strDECLARATION As String, _
            ByVal strHOLDEN_STATUS As String, _
            ByVal strCLAIM_TYPE As String, _
            ByVal strFAILURE_CODE As String, _
            ByVal strCAUSE_PART As String, _
            ByVal strPRIMARY_CODE As String, _
            ByVal intDELADD_REC As Int32, _
            ByVal shtCREDIT_PERIOD As Short, _
            ByVal intOWNER_ID As Int32, _
            ByVal intVEHACCOUNT_ID As Int32, _
            ByVal strJOB_STATUS As String, _
            ByVal strPICKER As String, _
            ByVal decPICK_TIME As Decimal, _
            ByVal intGLDEBTOR_ID As Int32, _
            ByVal strRECON_STATUS As String, _
            ByVal intRECON_PRODDTL_ID As Int32, _
            ByVal strPRINTED As String, _
            ByVal decDROP_OFF_TIME As Decimal, _
            ByVal decPICK_UP_TIME As Decimal, _
            ByVal intPOSITION As Int32, _
            ByVal strBPAY_REFERENCE As String, _
            ByVal strEFT_REFERENCE As String, _
            ByVal dtPICK_UP_DATE As Date, _
            ByVal intVan_ID As Int32, _
            ByVal intLOY_ACCRUED_PTS As Int32, _
            ByVal intLOY_REDEEMED_PTS As Int32, _
            ByVal decLOY_REDEEMED_MNY As Decimal, _
            ByVal intEXT_SOURCE_ID As Int32, _
            ByVal decDISCOUNT_AMT As Decimal, _
            ByVal strEXT_SOURCE_TYPE As String, _
            ByVal intVEH_HOURS As Int32, _
            ByVal dtCREATED_TS As Date, _
            ByVal strDEL_COUNTRY As String, _
            ByVal strAUTH_NUM As String, _
            ByVal intSERVER_ID As Int32, _
            ByVal intSYNC_TOKEN As Nullable(Of Int32), _
            ByVal intSYNC_NEW_REC As Nullable(Of Int32))

        ' Writes one row to TRANSH from the arguments, using the caller's open connection and
        ' transaction. The method never opens, commits or rolls back anything, so the row only
        ' becomes permanent when the caller commits, and a rollback by the caller removes it
        ' again. Every failure except a thread abort leaves this method as an
        ' ApplicationException.
        Try
            Dim strSQL As String
            ' The column list and the VALUES list pair up purely by position. Adding, removing or
            ' reordering a column means editing both lists in the same place, plus the signature
            ' and the Parameters.Add block. A slip in only one list shifts every later value into
            ' the wrong column, and the insert may still succeed if the types happen to convert.
            ' The square brackets are what let reserved words such as DESC serve as column names
            ' here.
            strSQL = "INSERT INTO [TRANSH] (" & _
                     "[RECNUM], [ID], [ACCOUNT_ID], [SALESMAN_ID], [COMPANY_ID], [BRANCH_ID], [BANK_ID], [PAYEE_ID], " & _
                     "[MESSAGES_ID], [VEHICLES_ID], [REF1], [REF2], [LINE_COUNT], [INVOICE_TYPE], [INVOICE_STATUS], " & _
                     "[HOURS_STATUS], [ENT_DATE], [POST_DATE], [REF_DATE], [YEAR], [PERIOD], [DESC], [DESC2], [AMOUNT], " & _
                     "[BALANCE], [CR_INV_BALANCE], [INTERNAL_AMOUNT], [WARRANTY_AMOUNT], [COST], [INTERNAL_COST], " & _
                     "[WARRANTY_COST], [TAX_COST], [SUBTOTAL], [FREIGHT], [SALES_TAX], [ROUNDING], [TAX_DIFFERENCE], " & _
                     "[COST_DIFFERENCE], [SETT_DISCOUNT], [LAYBY_AMOUNT], [PARTS_AMOUNT], [PARTS_COST], [SERVICE_AMOUNT], " & _
                     "[SERVICE_COST], [JOB_AMOUNT], [JOB_COST], [CONSUM_AMOUNT], [CONSUM_COST], [SUBLET_AMOUNT], " & _
                     "[SUBLET_COST], [SOURCE], [TYPE], [OUTSTANDING], [TAX_NUMBER], [ORDER_NUMBER], [HOURS_WORKED], " & _
                     "[DESPATCH_BY], [DEL_NAME], [DEL_ADDRESS1], [DEL_ADDRESS2], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], " & _
                     "[FOLLOW_UP_DATE], [SPEEDO], [PHONE], [NOTES], [FOLLOW_UP_NOTES], [RO_NOTES], [PAYTYPES_ID], [EFT], " & _
                     "[EFT_STATUS], [EFT_ALLOCATION], [EFT_CHEQUE_NAME], [EFT_ACCOUNT], [EFT_BANK_BSB], [DEPOSIT_AMOUNT], " & _
                     "[PRINT_LABELS], [FLOORPLAN_AMT], [VEHICLE_DEBTOR], [PRINT_DISCOUNT], [DISCOUNT_DESC], [VEHICLE_SWAP], " & _
                     "[VEHICLE_AMOUNT], [USER_CODE], [GST_FREE_AMT], [FUEL_AMOUNT], [FUEL_COST], [LITRES_SOLD], [IMPORT_ID], " & _
                     "[DECLARATION], [HOLDEN_STATUS], [CLAIM_TYPE], [FAILURE_CODE], [CAUSE_PART], [PRIMARY_CODE], " & _
                     "[DELADD_REC], [CREDIT_PERIOD], [OWNER_ID], [VEHACCOUNT_ID], [JOB_STATUS], [PICKER], [PICK_TIME], " & _
                     "[GLDEBTOR_ID], [RECON_STATUS], [RECON_PRODDTL_ID], [PRINTED], [DROP_OFF_TIME], [PICK_UP_TIME], " & _
                     "[POSITION], [BPAY_REFERENCE], [EFT_REFERENCE], [PICK_UP_DATE], [Van_ID], [LOY_ACCRUED_PTS], " & _
                     "[LOY_REDEEMED_PTS], [LOY_REDEEMED_MNY], [EXT_SOURCE_ID], [DISCOUNT_AMT], [EXT_SOURCE_TYPE], " & _
                     "[VEH_HOURS], [CREATED_TS], [DEL_COUNTRY], [AUTH_NUM], [SERVER_ID], [SYNC_TOKEN], [SYNC_NEW_REC]) " & _
                     "VALUES (" & _
                     "@RECNUM, @ID, @ACCOUNT_ID, @SALESMAN_ID, @COMPANY_ID, @BRANCH_ID, @BANK_ID, @PAYEE_ID, @MESSAGES_ID, " & _
                     "@VEHICLES_ID, @REF1, @REF2, @LINE_COUNT, @INVOICE_TYPE, @INVOICE_STATUS, @HOURS_STATUS, @ENT_DATE, " & _
                     "@POST_DATE, @REF_DATE, @YEAR, @PERIOD, @DESC, @DESC2, @AMOUNT, @BALANCE, @CR_INV_BALANCE, @INTERNAL_AMOUNT, " & _
                     "@WARRANTY_AMOUNT, @COST, @INTERNAL_COST, @WARRANTY_COST, @TAX_COST, @SUBTOTAL, @FREIGHT, @SALES_TAX, " & _
                     "@ROUNDING, @TAX_DIFFERENCE, @COST_DIFFERENCE, @SETT_DISCOUNT, @LAYBY_AMOUNT, @PARTS_AMOUNT, @PARTS_COST, " & _
                     "@SERVICE_AMOUNT, @SERVICE_COST, @JOB_AMOUNT, @JOB_COST, @CONSUM_AMOUNT, @CONSUM_COST, @SUBLET_AMOUNT, " & _
                     "@SUBLET_COST, @SOURCE, @TYPE, @OUTSTANDING, @TAX_NUMBER, @ORDER_NUMBER, @HOURS_WORKED, @DESPATCH_BY, " & _
                     "@DEL_NAME, @DEL_ADDRESS1, @DEL_ADDRESS2, @DEL_SUBURB, @DEL_STATE, @DEL_POSTCODE, @FOLLOW_UP_DATE, @SPEEDO, " & _
                     "@PHONE, @NOTES, @FOLLOW_UP_NOTES, @RO_NOTES, @PAYTYPES_ID, @EFT, @EFT_STATUS, @EFT_ALLOCATION, " & _
                     "@EFT_CHEQUE_NAME, @EFT_ACCOUNT, @EFT_BANK_BSB, @DEPOSIT_AMOUNT, @PRINT_LABELS, @FLOORPLAN_AMT, " & _
                     "@VEHICLE_DEBTOR, @PRINT_DISCOUNT, @DISCOUNT_DESC, @VEHICLE_SWAP, @VEHICLE_AMOUNT, @USER_CODE, " & _
                     "@GST_FREE_AMT, @FUEL_AMOUNT, @FUEL_COST, @LITRES_SOLD, @IMPORT_ID, @DECLARATION, @HOLDEN_STATUS, " & _
                     "@CLAIM_TYPE, @FAILURE_CODE, @CAUSE_PART, @PRIMARY_CODE, @DELADD_REC, @CREDIT_PERIOD, @OWNER_ID, " & _
                     "@VEHACCOUNT_ID, @JOB_STATUS, @PICKER, @PICK_TIME, @GLDEBTOR_ID, @RECON_STATUS, @RECON_PRODDTL_ID, " & _
                     "@PRINTED, @DROP_OFF_TIME, @PICK_UP_TIME, @POSITION, @BPAY_REFERENCE, @EFT_REFERENCE, @PICK_UP_DATE, " & _
                     "@Van_ID, @LOY_ACCRUED_PTS, @LOY_REDEEMED_PTS, @LOY_REDEEMED_MNY, @EXT_SOURCE_ID, @DISCOUNT_AMT, " & _
                     "@EXT_SOURCE_TYPE, @VEH_HOURS, @CREATED_TS, @DEL_COUNTRY, @AUTH_NUM, @SERVER_ID, @SYNC_TOKEN, " & _
                     "@SYNC_NEW_REC)"
            ' The transaction must be passed to the command because the connection carries a
            ' pending local transaction. SqlClient refuses to execute a command on such a
            ' connection unless the command is enlisted in it. Using disposes only the command.
            ' The connection and the transaction stay with the caller.
            Using cmdInsert As New SqlCommand(strSQL, scConnection, stTransaction)
                ' SqlClient binds parameters by name, not by the order they are added. The Add
                ' calls therefore need not follow the column order, but each name must match its
                ' placeholder in the SQL exactly. The SqlDbType is fixed on every parameter so
                ' that it is not inferred from the boxed value.
                cmdInsert.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                cmdInsert.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                cmdInsert.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                cmdInsert.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
                cmdInsert.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                cmdInsert.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                cmdInsert.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
                cmdInsert.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
                cmdInsert.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
                cmdInsert.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
                ' Text is sent as non-Unicode VarChar or Char, so characters outside the server's
                ' code page do not survive the insert. No Size is set, so each length is taken
                ' from the value itself. Only DESC turns Nothing into NULL. For every other string
                ' argument, SqlClient does not send a parameter whose Value is Nothing, and the
                ' server then reports that parameter as not supplied. Pass String.Empty for a
                ' blank value.
                cmdInsert.Parameters.Add("@REF1", SqlDbType.VarChar).Value = strREF1
                cmdInsert.Parameters.Add("@REF2", SqlDbType.VarChar).Value = strREF2
                ' Short and SmallInt cover the same range, −32768 to 32767, so these values can
                ' never overflow on the way in. Range checks belong in the caller.
                cmdInsert.Parameters.Add("@LINE_COUNT", SqlDbType.SmallInt).Value = shtLINE_COUNT
                ' Char columns are fixed width, and the server pads shorter values with trailing
                ' spaces. For example, "A" written to a char(3) column reads back as "A  ".
                ' Comparisons made after reading a value back must allow for that padding.
                cmdInsert.Parameters.Add("@INVOICE_TYPE", SqlDbType.Char).Value = strINVOICE_TYPE
                cmdInsert.Parameters.Add("@INVOICE_STATUS", SqlDbType.SmallInt).Value = shtINVOICE_STATUS
                cmdInsert.Parameters.Add("@HOURS_STATUS", SqlDbType.SmallInt).Value = shtHOURS_STATUS
                ' SqlDbType.DateTime cannot hold Date.MinValue, which is the default of an unset
                ' Date. Passing it makes the execute throw, and the error arrives wrapped below.
                ' Fractional seconds are rounded to steps of about 1/300 s, so .001 is stored as
                ' .000 and .002 as .003. The Kind of the Date is ignored, so the wall-clock value
                ' is stored without any time-zone change.
                cmdInsert.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                cmdInsert.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                cmdInsert.Parameters.Add("@REF_DATE", SqlDbType.DateTime).Value = dtREF_DATE
                cmdInsert.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                cmdInsert.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                ' Nothing is stored as NULL. An empty string is stored as an empty string, not as
                ' NULL.
                If strDESC Is Nothing Then
                    cmdInsert.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdInsert.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If
                ' Unlike DESC, DESC2 has no Nothing branch. It is also sent as Char, so it is
                ' padded to the column width.
                cmdInsert.Parameters.Add("@DESC2", SqlDbType.Char).Value = strDESC2
                ' No Precision or Scale is set, so both are taken from each value. The server then
                ' fits the value to the column's own declaration. If a column has two decimal
                ' places, 12.345 is stored as 12.35. A value with more integer digits than the
                ' column allows fails with an arithmetic overflow and is wrapped below.
                cmdInsert.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                cmdInsert.Parameters.Add("@BALANCE", SqlDbType.Decimal).Value = decBALANCE
                cmdInsert.Parameters.Add("@CR_INV_BALANCE", SqlDbType.Decimal).Value = decCR_INV_BALANCE
                cmdInsert.Parameters.Add("@INTERNAL_AMOUNT", SqlDbType.Decimal).Value = decINTERNAL_AMOUNT
                cmdInsert.Parameters.Add("@WARRANTY_AMOUNT", SqlDbType.Decimal).Value = decWARRANTY_AMOUNT
                cmdInsert.Parameters.Add("@COST", SqlDbType.Decimal).Value = decCOST
                cmdInsert.Parameters.Add("@INTERNAL_COST", SqlDbType.Decimal).Value = decINTERNAL_COST
                cmdInsert.Parameters.Add("@WARRANTY_COST", SqlDbType.Decimal).Value = decWARRANTY_COST
                cmdInsert.Parameters.Add("@TAX_COST", SqlDbType.Decimal).Value = decTAX_COST
                cmdInsert.Parameters.Add("@SUBTOTAL", SqlDbType.Decimal).Value = decSUBTOTAL
                cmdInsert.Parameters.Add("@FREIGHT", SqlDbType.Decimal).Value = decFREIGHT
                cmdInsert.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                cmdInsert.Parameters.Add("@ROUNDING", SqlDbType.Decimal).Value = decROUNDING
                cmdInsert.Parameters.Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
                cmdInsert.Parameters.Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
                cmdInsert.Parameters.Add("@SETT_DISCOUNT", SqlDbType.Decimal).Value = decSETT_DISCOUNT
                cmdInsert.Parameters.Add("@LAYBY_AMOUNT", SqlDbType.Decimal).Value = decLAYBY_AMOUNT
                cmdInsert.Parameters.Add("@PARTS_AMOUNT", SqlDbType.Decimal).Value = decPARTS_AMOUNT
                cmdInsert.Parameters.Add("@PARTS_COST", SqlDbType.Decimal).Value = decPARTS_COST
                cmdInsert.Parameters.Add("@SERVICE_AMOUNT", SqlDbType.Decimal).Value = decSERVICE_AMOUNT
                cmdInsert.Parameters.Add("@SERVICE_COST", SqlDbType.Decimal).Value = decSERVICE_COST
                cmdInsert.Parameters.Add("@JOB_AMOUNT", SqlDbType.Decimal).Value = decJOB_AMOUNT
                cmdInsert.Parameters.Add("@JOB_COST", SqlDbType.Decimal).Value = decJOB_COST
                cmdInsert.Parameters.Add("@CONSUM_AMOUNT", SqlDbType.Decimal).Value = decCONSUM_AMOUNT
                cmdInsert.Parameters.Add("@CONSUM_COST", SqlDbType.Decimal).Value = decCONSUM_COST
                cmdInsert.Parameters.Add("@SUBLET_AMOUNT", SqlDbType.Decimal).Value = decSUBLET_AMOUNT
                cmdInsert.Parameters.Add("@SUBLET_COST", SqlDbType.Decimal).Value = decSUBLET_COST
                cmdInsert.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                cmdInsert.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                cmdInsert.Parameters.Add("@OUTSTANDING", SqlDbType.Char).Value = strOUTSTANDING
                cmdInsert.Parameters.Add("@TAX_NUMBER", SqlDbType.VarChar).Value = strTAX_NUMBER
                cmdInsert.Parameters.Add("@ORDER_NUMBER", SqlDbType.VarChar).Value = strORDER_NUMBER
                cmdInsert.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
                cmdInsert.Parameters.Add("@DESPATCH_BY", SqlDbType.VarChar).Value = strDESPATCH_BY
                cmdInsert.Parameters.Add("@DEL_NAME", SqlDbType.VarChar).Value = strDEL_NAME
                cmdInsert.Parameters.Add("@DEL_ADDRESS1", SqlDbType.VarChar).Value = strDEL_ADDRESS1
                cmdInsert.Parameters.Add("@DEL_ADDRESS2", SqlDbType.VarChar).Value = strDEL_ADDRESS2
                cmdInsert.Parameters.Add("@DEL_SUBURB", SqlDbType.VarChar).Value = strDEL_SUBURB
                cmdInsert.Parameters.Add("@DEL_STATE", SqlDbType.VarChar).Value = strDEL_STATE
                cmdInsert.Parameters.Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = strDEL_POSTCODE
                ' There is no NULL path for this date or for PICK_UP_DATE. Even a follow-up that
                ' has not been set must be passed as a date inside the DateTime range.
                cmdInsert.Parameters.Add("@FOLLOW_UP_DATE", SqlDbType.DateTime).Value = dtFOLLOW_UP_DATE
                cmdInsert.Parameters.Add("@SPEEDO", SqlDbType.VarChar).Value = strSPEEDO
                cmdInsert.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
                cmdInsert.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                cmdInsert.Parameters.Add("@FOLLOW_UP_NOTES", SqlDbType.VarChar).Value = strFOLLOW_UP_NOTES
                cmdInsert.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
                cmdInsert.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
                cmdInsert.Parameters.Add("@EFT", SqlDbType.Char).Value = strEFT
                cmdInsert.Parameters.Add("@EFT_STATUS", SqlDbType.SmallInt).Value = shtEFT_STATUS
                cmdInsert.Parameters.Add("@EFT_ALLOCATION", SqlDbType.SmallInt).Value = shtEFT_ALLOCATION
                cmdInsert.Parameters.Add("@EFT_CHEQUE_NAME", SqlDbType.VarChar).Value = strEFT_CHEQUE_NAME
                cmdInsert.Parameters.Add("@EFT_ACCOUNT", SqlDbType.VarChar).Value = strEFT_ACCOUNT
                cmdInsert.Parameters.Add("@EFT_BANK_BSB", SqlDbType.VarChar).Value = strEFT_BANK_BSB
                cmdInsert.Parameters.Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
                cmdInsert.Parameters.Add("@PRINT_LABELS", SqlDbType.Char).Value = strPRINT_LABELS
                cmdInsert.Parameters.Add("@FLOORPLAN_AMT", SqlDbType.Decimal).Value = decFLOORPLAN_AMT
                cmdInsert.Parameters.Add("@VEHICLE_DEBTOR", SqlDbType.Char).Value = strVEHICLE_DEBTOR
                cmdInsert.Parameters.Add("@PRINT_DISCOUNT", SqlDbType.Char).Value = strPRINT_DISCOUNT
                cmdInsert.Parameters.Add("@DISCOUNT_DESC", SqlDbType.VarChar).Value = strDISCOUNT_DESC
                cmdInsert.Parameters.Add("@VEHICLE_SWAP", SqlDbType.Char).Value = strVEHICLE_SWAP
                cmdInsert.Parameters.Add("@VEHICLE_AMOUNT", SqlDbType.Decimal).Value = decVEHICLE_AMOUNT
                cmdInsert.Parameters.Add("@USER_CODE", SqlDbType.SmallInt).Value = shtUSER_CODE
                cmdInsert.Parameters.Add("@GST_FREE_AMT", SqlDbType.Decimal).Value = decGST_FREE_AMT
                cmdInsert.Parameters.Add("@FUEL_AMOUNT", SqlDbType.Decimal).Value = decFUEL_AMOUNT
                cmdInsert.Parameters.Add("@FUEL_COST", SqlDbType.Decimal).Value = decFUEL_COST
                cmdInsert.Parameters.Add("@LITRES_SOLD", SqlDbType.Decimal).Value = decLITRES_SOLD
                cmdInsert.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
                cmdInsert.Parameters.Add("@DECLARATION", SqlDbType.Char).Value = strDECLARATION
                cmdInsert.Parameters.Add("@HOLDEN_STATUS", SqlDbType.Char).Value = strHOLDEN_STATUS
                cmdInsert.Parameters.Add("@CLAIM_TYPE", SqlDbType.VarChar).Value = strCLAIM_TYPE
                cmdInsert.Parameters.Add("@FAILURE_CODE", SqlDbType.VarChar).Value = strFAILURE_CODE
                cmdInsert.Parameters.Add("@CAUSE_PART", SqlDbType.VarChar).Value = strCAUSE_PART
                cmdInsert.Parameters.Add("@PRIMARY_CODE", SqlDbType.Char).Value = strPRIMARY_CODE
                cmdInsert.Parameters.Add("@DELADD_REC", SqlDbType.Int).Value = intDELADD_REC
                cmdInsert.Parameters.Add("@CREDIT_PERIOD", SqlDbType.SmallInt).Value = shtCREDIT_PERIOD
                cmdInsert.Parameters.Add("@OWNER_ID", SqlDbType.Int).Value = intOWNER_ID
                cmdInsert.Parameters.Add("@VEHACCOUNT_ID", SqlDbType.Int).Value = intVEHACCOUNT_ID
                cmdInsert.Parameters.Add("@JOB_STATUS", SqlDbType.Char).Value = strJOB_STATUS
                cmdInsert.Parameters.Add("@PICKER", SqlDbType.Char).Value = strPICKER
                cmdInsert.Parameters.Add("@PICK_TIME", SqlDbType.Decimal).Value = decPICK_TIME
                cmdInsert.Parameters.Add("@GLDEBTOR_ID", SqlDbType.Int).Value = intGLDEBTOR_ID
                cmdInsert.Parameters.Add("@RECON_STATUS", SqlDbType.Char).Value = strRECON_STATUS
                cmdInsert.Parameters.Add("@RECON_PRODDTL_ID", SqlDbType.Int).Value = intRECON_PRODDTL_ID
                cmdInsert.Parameters.Add("@PRINTED", SqlDbType.Char).Value = strPRINTED
                cmdInsert.Parameters.Add("@DROP_OFF_TIME", SqlDbType.Decimal).Value = decDROP_OFF_TIME
                cmdInsert.Parameters.Add("@PICK_UP_TIME", SqlDbType.Decimal).Value = decPICK_UP_TIME
                cmdInsert.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                cmdInsert.Parameters.Add("@BPAY_REFERENCE", SqlDbType.Char).Value = strBPAY_REFERENCE
                cmdInsert.Parameters.Add("@EFT_REFERENCE", SqlDbType.Char).Value = strEFT_REFERENCE
                cmdInsert.Parameters.Add("@PICK_UP_DATE", SqlDbType.DateTime).Value = dtPICK_UP_DATE
                cmdInsert.Parameters.Add("@Van_ID", SqlDbType.Int).Value = intVan_ID
                cmdInsert.Parameters.Add("@LOY_ACCRUED_PTS", SqlDbType.Int).Value = intLOY_ACCRUED_PTS
                cmdInsert.Parameters.Add("@LOY_REDEEMED_PTS", SqlDbType.Int).Value = intLOY_REDEEMED_PTS
                cmdInsert.Parameters.Add("@LOY_REDEEMED_MNY", SqlDbType.Decimal).Value = decLOY_REDEEMED_MNY
                cmdInsert.Parameters.Add("@EXT_SOURCE_ID", SqlDbType.Int).Value = intEXT_SOURCE_ID
                cmdInsert.Parameters.Add("@DISCOUNT_AMT", SqlDbType.Decimal).Value = decDISCOUNT_AMT
                cmdInsert.Parameters.Add("@EXT_SOURCE_TYPE", SqlDbType.Char).Value = strEXT_SOURCE_TYPE
                cmdInsert.Parameters.Add("@VEH_HOURS", SqlDbType.Int).Value = intVEH_HOURS
                ' The SQL uses no server clock. CREATED_TS is exactly what the caller passes, so
                ' callers must supply the timestamp themselves.
                cmdInsert.Parameters.Add("@CREATED_TS", SqlDbType.DateTime).Value = dtCREATED_TS
                cmdInsert.Parameters.Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = strDEL_COUNTRY
                cmdInsert.Parameters.Add("@AUTH_NUM", SqlDbType.VarChar).Value = strAUTH_NUM
                cmdInsert.Parameters.Add("@SERVER_ID", SqlDbType.Int).Value = intSERVER_ID
                ' For Nullable(Of Int32), "Is Nothing" tests HasValue = False. Assigning an empty
                ' Nullable to Value would box it to Nothing, and the parameter would count as not
                ' supplied. DBNull is what stores SQL NULL.
                If intSYNC_TOKEN Is Nothing Then
                    cmdInsert.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' A Nullable that holds a value boxes to its plain Int32, so this branch sends
                    ' an ordinary integer.
                    cmdInsert.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                If intSYNC_NEW_REC Is Nothing Then
                    cmdInsert.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdInsert.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If
                ' The returned row count is not checked. Success is only the absence of an
                ' exception. Constraint, conversion, truncation and overflow errors all surface
                ' here as SqlException.
                cmdInsert.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            ' This handler must stay before the general one below, because VB takes the first
            ' Catch clause that matches. It lets a thread abort pass out unchanged instead of
            ' being wrapped as an ApplicationException.
            Throw
        Catch ex As Exception
            ' The message names the method and the table so the source is clear in logs. The
            ' original exception is kept as InnerException, so callers can still reach the
            ' SqlException and its error number.
            Throw New ApplicationException("clsDbTRANSH.Insert: Error inserting record to table ""TRANSH"": " & ex.Message, ex)
        End Try
    End Sub

End Class
