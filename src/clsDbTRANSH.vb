Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSH

#Region "Functions: Insert"

    ''' <summary>
    ''' Inserts exactly one TRANSH row from the given values. It does not read back or return
    ''' anything, and any key or constraint violation shows up as the wrapped exception. Only DESC,
    ''' SYNC_TOKEN and SYNC_NEW_REC can be stored as NULL.
    ''' </summary>
    Friend Shared Sub Insert(scConnection As SqlConnection, intRECNUM As Integer, intID As Integer, intACCOUNT_ID As Integer, intSALESMAN_ID As Integer, intCOMPANY_ID As Integer, intBRANCH_ID As Integer _
                             , intBANK_ID As Integer, intPAYEE_ID As Integer, intMESSAGES_ID As Integer, intVEHICLES_ID As Integer, strREF1 As String, strREF2 As String _
                             , shtLINE_COUNT As Short, strINVOICE_TYPE As String, shtINVOICE_STATUS As Short, shtHOURS_STATUS As Short, dtENT_DATE As DateTime, dtPOST_DATE As DateTime _
                             , dtREF_DATE As DateTime, shtYEAR As Short, shtPERIOD As Short, strDESC As String, strDESC2 As String, decAMOUNT As Decimal _
                             , decBALANCE As Decimal, decCR_INV_BALANCE As Decimal, decINTERNAL_AMOUNT As Decimal, decWARRANTY_AMOUNT As Decimal, decCOST As Decimal _
                             , decINTERNAL_COST As Decimal, decWARRANTY_COST As Decimal, decTAX_COST As Decimal, decSUBTOTAL As Decimal, decFREIGHT As Decimal _
                             , decSALES_TAX As Decimal, decROUNDING As Decimal, decTAX_DIFFERENCE As Decimal, decCOST_DIFFERENCE As Decimal, decSETT_DISCOUNT As Decimal _
                             , decLAYBY_AMOUNT As Decimal, decPARTS_AMOUNT As Decimal, decPARTS_COST As Decimal, decSERVICE_AMOUNT As Decimal, decSERVICE_COST As Decimal _
                             , decJOB_AMOUNT As Decimal, decJOB_COST As Decimal, decCONSUM_AMOUNT As Decimal, decCONSUM_COST As Decimal, decSUBLET_AMOUNT As Decimal _
                             , decSUBLET_COST As Decimal, strSOURCE As String, strTYPE As String, strOUTSTANDING As String, strTAX_NUMBER As String, strORDER_NUMBER As String _
                             , decHOURS_WORKED As Decimal, strDESPATCH_BY As String, strDEL_NAME As String, strDEL_ADDRESS1 As String, strDEL_ADDRESS2 As String, strDEL_SUBURB As String _
                             , strDEL_STATE As String, strDEL_POSTCODE As String, dtFOLLOW_UP_DATE As DateTime, strSPEEDO As String, strPHONE As String, strNOTES As String _
                             , strFOLLOW_UP_NOTES As String, strRO_NOTES As String, intPAYTYPES_ID As Integer, strEFT As String, shtEFT_STATUS As Short, shtEFT_ALLOCATION As Short _
                             , strEFT_CHEQUE_NAME As String, strEFT_ACCOUNT As String, strEFT_BANK_BSB As String, decDEPOSIT_AMOUNT As Decimal _
                             , strPRINT_LABELS As String, decFLOORPLAN_AMT As Decimal, strVEHICLE_DEBTOR As String, strPRINT_DISCOUNT As String, strDISCOUNT_DESC As String _
                             , strVEHICLE_SWAP As String, decVEHICLE_AMOUNT As Decimal, shtUSER_CODE As Short, decGST_FREE_AMT As Decimal, decFUEL_AMOUNT As Decimal, decFUEL_COST As Decimal _
                             , decLITRES_SOLD As Decimal, intIMPORT_ID As Integer, strDECLARATION As String, strHOLDEN_STATUS As String, strCLAIM_TYPE As String, strFAILURE_CODE As String _
                             , strCAUSE_PART As String, strPRIMARY_CODE As String, intDELADD_REC As Integer, shtCREDIT_PERIOD As Short, intOWNER_ID As Integer _
                             , intVEHACCOUNT_ID As Integer, strJOB_STATUS As String, strPICKER As String, decPICK_TIME As Decimal, intGLDEBTOR_ID As Integer, strRECON_STATUS As String _
                             , intRECON_PRODDTL_ID As Integer, strPRINTED As String, decDROP_OFF_TIME As Decimal, decPICK_UP_TIME As Decimal, intPOSITION As Integer _
                             , strBPAY_REFERENCE As String, strEFT_REFERENCE As String, dtPICK_UP_DATE As DateTime, intVan_ID As Integer, intLOY_ACCRUED_PTS As Integer _
                             , intLOY_REDEEMED_PTS As Integer, decLOY_REDEEMED_MNY As Decimal, intEXT_SOURCE_ID As Integer, decDISCOUNT_AMT As Decimal, strEXT_SOURCE_TYPE As String _
                             , intVEH_HOURS As Integer, dtCREATED_TS As DateTime, strDEL_COUNTRY As String, strAUTH_NUM As String, intSERVER_ID As Integer _
                             , intSYNC_TOKEN As System.Nullable(Of Integer), intSYNC_NEW_REC As System.Nullable(Of Integer))
        ' Everything from building the SQL text to running the command sits inside this Try. A
        ' failure while creating the command or adding a parameter is therefore handled by the
        ' same Catch clauses as a failure reported by the server.
        Try
            ' The statement text is fixed and holds only placeholders, and no caller value is ever
            ' concatenated into it. An apostrophe in NOTES or DEL_NAME reaches its column as
            ' ordinary text instead of ending a string literal, and the text is identical on every
            ' call.
            Dim strSQL As String
            ' The column list and the VALUES list are matched by position. Adding, removing or
            ' reordering a column means changing both lists at the same point. Names such as DESC
            ' are T-SQL keywords and need their brackets, so every column name is kept bracketed.
            strSQL = "INSERT INTO [TRANSH] ([RECNUM], [ID], [ACCOUNT_ID], [SALESMAN_ID], [COMPANY_ID], [BRANCH_ID], [BANK_ID], [PAYEE_ID], [MESSAGES_ID]" _
                    & ", [VEHICLES_ID], [REF1], [REF2], [LINE_COUNT], [INVOICE_TYPE], [INVOICE_STATUS], [HOURS_STATUS], [ENT_DATE], [POST_DATE], [REF_DATE]" _
                    & ", [YEAR], [PERIOD], [DESC], [DESC2], [AMOUNT], [BALANCE], [CR_INV_BALANCE], [INTERNAL_AMOUNT], [WARRANTY_AMOUNT], [COST]" _
                    & ", [INTERNAL_COST], [WARRANTY_COST], [TAX_COST], [SUBTOTAL], [FREIGHT], [SALES_TAX], [ROUNDING], [TAX_DIFFERENCE], [COST_DIFFERENCE], [SETT_DISCOUNT]" _
                    & ", [LAYBY_AMOUNT], [PARTS_AMOUNT], [PARTS_COST], [SERVICE_AMOUNT], [SERVICE_COST], [JOB_AMOUNT], [JOB_COST], [CONSUM_AMOUNT], [CONSUM_COST], [SUBLET_AMOUNT]" _
                    & ", [SUBLET_COST], [SOURCE], [TYPE], [OUTSTANDING], [TAX_NUMBER], [ORDER_NUMBER], [HOURS_WORKED], [DESPATCH_BY], [DEL_NAME], [DEL_ADDRESS1]" _
                    & ", [DEL_ADDRESS2], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [FOLLOW_UP_DATE], [SPEEDO], [PHONE], [NOTES], [FOLLOW_UP_NOTES], [RO_NOTES]" _
                    & ", [PAYTYPES_ID], [EFT], [EFT_STATUS], [EFT_ALLOCATION], [EFT_CHEQUE_NAME], [EFT_ACCOUNT], [EFT_BANK_BSB], [DEPOSIT_AMOUNT], [PRINT_LABELS], [FLOORPLAN_AMT]" _
                    & ", [VEHICLE_DEBTOR], [PRINT_DISCOUNT], [DISCOUNT_DESC], [VEHICLE_SWAP], [VEHICLE_AMOUNT], [USER_CODE], [GST_FREE_AMT], [FUEL_AMOUNT], [FUEL_COST], [LITRES_SOLD]" _
                    & ", [IMPORT_ID], [DECLARATION], [HOLDEN_STATUS], [CLAIM_TYPE], [FAILURE_CODE], [CAUSE_PART], [PRIMARY_CODE], [DELADD_REC], [CREDIT_PERIOD], [OWNER_ID]" _
                    & ", [VEHACCOUNT_ID], [JOB_STATUS], [PICKER], [PICK_TIME], [GLDEBTOR_ID], [RECON_STATUS], [RECON_PRODDTL_ID], [PRINTED], [DROP_OFF_TIME], [PICK_UP_TIME]" _
                    & ", [POSITION], [BPAY_REFERENCE], [EFT_REFERENCE], [PICK_UP_DATE], [Van_ID], [LOY_ACCRUED_PTS], [LOY_REDEEMED_PTS], [LOY_REDEEMED_MNY], [EXT_SOURCE_ID]" _
                    & ", [DISCOUNT_AMT], [EXT_SOURCE_TYPE], [VEH_HOURS], [CREATED_TS], [DEL_COUNTRY], [AUTH_NUM], [SERVER_ID], [SYNC_TOKEN], [SYNC_NEW_REC]) VALUES (@RECNUM, @ID, @ACCOUNT_ID, @SALESMAN_ID, @COMPANY_ID, @BRANCH_ID, @BANK_ID, @PAYEE_ID, @MESSAGES_ID, @VEHICLES_ID" _
                    & ", @REF1, @REF2, @LINE_COUNT, @INVOICE_TYPE, @INVOICE_STATUS, @HOURS_STATUS, @ENT_DATE, @POST_DATE, @REF_DATE, @YEAR, @PERIOD, @DESC, @DESC2, @AMOUNT" _
                    & ", @BALANCE, @CR_INV_BALANCE, @INTERNAL_AMOUNT, @WARRANTY_AMOUNT, @COST, @INTERNAL_COST, @WARRANTY_COST, @TAX_COST, @SUBTOTAL" _
                    & ", @FREIGHT, @SALES_TAX, @ROUNDING, @TAX_DIFFERENCE, @COST_DIFFERENCE, @SETT_DISCOUNT, @LAYBY_AMOUNT, @PARTS_AMOUNT, @PARTS_COST" _
                    & ", @SERVICE_AMOUNT, @SERVICE_COST, @JOB_AMOUNT, @JOB_COST, @CONSUM_AMOUNT, @CONSUM_COST, @SUBLET_AMOUNT, @SUBLET_COST" _
                    & ", @SOURCE, @TYPE, @OUTSTANDING, @TAX_NUMBER, @ORDER_NUMBER, @HOURS_WORKED, @DESPATCH_BY, @DEL_NAME, @DEL_ADDRESS1" _
                    & ", @DEL_ADDRESS2, @DEL_SUBURB, @DEL_STATE, @DEL_POSTCODE, @FOLLOW_UP_DATE, @SPEEDO, @PHONE, @NOTES, @FOLLOW_UP_NOTES, @RO_NOTES" _
                    & ", @PAYTYPES_ID, @EFT, @EFT_STATUS, @EFT_ALLOCATION, @EFT_CHEQUE_NAME, @EFT_ACCOUNT, @EFT_BANK_BSB, @DEPOSIT_AMOUNT, @PRINT_LABELS, @FLOORPLAN_AMT" _
                    & ", @VEHICLE_DEBTOR, @PRINT_DISCOUNT, @DISCOUNT_DESC, @VEHICLE_SWAP, @VEHICLE_AMOUNT, @USER_CODE, @GST_FREE_AMT, @FUEL_AMOUNT, @FUEL_COST, @LITRES_SOLD" _
                    & ", @IMPORT_ID, @DECLARATION, @HOLDEN_STATUS, @CLAIM_TYPE, @FAILURE_CODE, @CAUSE_PART, @PRIMARY_CODE, @DELADD_REC, @CREDIT_PERIOD, @OWNER_ID" _
                    & ", @VEHACCOUNT_ID, @JOB_STATUS, @PICKER, @PICK_TIME, @GLDEBTOR_ID, @RECON_STATUS, @RECON_PRODDTL_ID, @PRINTED, @DROP_OFF_TIME, @PICK_UP_TIME" _
                    & ", @POSITION, @BPAY_REFERENCE, @EFT_REFERENCE, @PICK_UP_DATE, @Van_ID, @LOY_ACCRUED_PTS, @LOY_REDEEMED_PTS, @LOY_REDEEMED_MNY, @EXT_SOURCE_ID" _
                    & ", @DISCOUNT_AMT, @EXT_SOURCE_TYPE, @VEH_HOURS, @CREATED_TS, @DEL_COUNTRY, @AUTH_NUM, @SERVER_ID, @SYNC_TOKEN, @SYNC_NEW_REC)"

            ' The Using disposes only the command. The connection belongs to the caller, is never
            ' opened or closed here, and must already be open. No transaction is attached, so the
            ' connection must not have a pending local SqlTransaction, or ExecuteNonQuery refuses
            ' to run.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' SqlClient binds parameters by name, so the order of these Add calls does not
                ' matter. Each name must still match a placeholder in the VALUES list exactly, or
                ' the insert fails.
                cmdToExecute.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                ' Integer and SqlDbType.Int share the 32-bit range, so the ID values pass through
                ' unchanged. None of the Integer parameters has a NULL path: a 0 from the caller
                ' is written as 0, and any constraint on these columns checks that number itself.
                cmdToExecute.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                cmdToExecute.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                cmdToExecute.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
                cmdToExecute.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                cmdToExecute.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                cmdToExecute.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
                cmdToExecute.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
                cmdToExecute.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
                ' This method does no lookup for VEHICLES_ID or any other ID. Any rule that an ID
                ' must match an existing row is decided by the database alone, and a rejected
                ' value surfaces through the ApplicationException wrapper.
                cmdToExecute.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
                ' String parameters other than DESC are assigned as they are, with no DBNull
                ' mapping. Callers must pass a real string, even an empty one, for each of them;
                ' Nothing is not written as NULL.
                cmdToExecute.Parameters.Add("@REF1", SqlDbType.VarChar).Value = strREF1
                ' REF1 and REF2 are sent exactly as they stand, including any leading or trailing
                ' spaces. No trimming or case change happens on this side.
                cmdToExecute.Parameters.Add("@REF2", SqlDbType.VarChar).Value = strREF2
                ' Short and SmallInt have the same range, -32768 to 32767, so these values cannot
                ' overflow on the way to the server.
                cmdToExecute.Parameters.Add("@LINE_COUNT", SqlDbType.SmallInt).Value = shtLINE_COUNT
                ' No Size is given for any string parameter, so SqlClient sizes each one from the
                ' length of its value. For example, an INVOICE_TYPE of "I" is sent as char(1). A
                ' value longer than its column is not cut short here, and under the default
                ' settings of a SqlClient connection the server rejects the insert with a
                ' truncation error.
                cmdToExecute.Parameters.Add("@INVOICE_TYPE", SqlDbType.Char).Value = strINVOICE_TYPE
                ' INVOICE_STATUS is stored as the number passed. No set of allowed status codes is
                ' checked here.
                cmdToExecute.Parameters.Add("@INVOICE_STATUS", SqlDbType.SmallInt).Value = shtINVOICE_STATUS
                cmdToExecute.Parameters.Add("@HOURS_STATUS", SqlDbType.SmallInt).Value = shtHOURS_STATUS
                ' SqlDbType.DateTime only accepts dates from 1753-01-01 onward. A
                ' DateTime.MinValue passed for any of the date parameters is rejected when the
                ' command runs, which ends in the wrapping exception below.
                cmdToExecute.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                ' ENT_DATE, POST_DATE and REF_DATE are not compared or ordered, so a posting date
                ' earlier than the entry date is stored as given.
                cmdToExecute.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                cmdToExecute.Parameters.Add("@REF_DATE", SqlDbType.DateTime).Value = dtREF_DATE
                ' YEAR and PERIOD are separate SmallInt values and are not derived from POST_DATE
                ' here. A caller can therefore pass a year or period that matches none of the
                ' dates.
                cmdToExecute.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                cmdToExecute.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                ' DESC is one of only three parameters that turn a missing value into NULL. A
                ' Nothing string becomes DBNull, but an empty string is stored as an empty string.
                ' This test is needed because SqlClient does not send a parameter whose Value is
                ' Nothing, and the query then fails for that placeholder.
                If strDESC Is Nothing Then
                    ' The parameter keeps its VarChar type even when its value is DBNull, so the
                    ' server receives a typed NULL for DESC. A NOT NULL rule on that column would
                    ' still reject it.
                    cmdToExecute.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    ' An empty string takes this branch and is written as a zero-length value.
                    ' Callers that want NULL must pass Nothing rather than String.Empty.
                    cmdToExecute.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If
                ' DESC2 has no Nothing test, so it does not share DESC's NULL mapping. It is also
                ' typed Char rather than VarChar.
                cmdToExecute.Parameters.Add("@DESC2", SqlDbType.Char).Value = strDESC2
                ' Decimal parameters have no precision or scale set, so these come from each value
                ' as passed. Any rounding to the column's scale happens in the database.
                cmdToExecute.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                ' With no precision or scale set, a value of 12.50 is sent with the two decimal
                ' places it carries, while 12.5 would be sent with one. Once the column's scale is
                ' applied, both store the same number.
                cmdToExecute.Parameters.Add("@BALANCE", SqlDbType.Decimal).Value = decBALANCE
                ' No relation between BALANCE, CR_INV_BALANCE and AMOUNT is checked. Each decimal
                ' is written exactly as passed, so keeping these totals consistent with one
                ' another rests on the caller.
                cmdToExecute.Parameters.Add("@CR_INV_BALANCE", SqlDbType.Decimal).Value = decCR_INV_BALANCE
                cmdToExecute.Parameters.Add("@INTERNAL_AMOUNT", SqlDbType.Decimal).Value = decINTERNAL_AMOUNT
                cmdToExecute.Parameters.Add("@WARRANTY_AMOUNT", SqlDbType.Decimal).Value = decWARRANTY_AMOUNT
                cmdToExecute.Parameters.Add("@COST", SqlDbType.Decimal).Value = decCOST
                cmdToExecute.Parameters.Add("@INTERNAL_COST", SqlDbType.Decimal).Value = decINTERNAL_COST
                cmdToExecute.Parameters.Add("@WARRANTY_COST", SqlDbType.Decimal).Value = decWARRANTY_COST
                cmdToExecute.Parameters.Add("@TAX_COST", SqlDbType.Decimal).Value = decTAX_COST
                ' SUBTOTAL, FREIGHT, SALES_TAX and ROUNDING are neither summed nor compared with
                ' AMOUNT here. For example, a SUBTOTAL of 100, a SALES_TAX of 10 and an AMOUNT of
                ' 105 are all stored exactly as given.
                cmdToExecute.Parameters.Add("@SUBTOTAL", SqlDbType.Decimal).Value = decSUBTOTAL
                cmdToExecute.Parameters.Add("@FREIGHT", SqlDbType.Decimal).Value = decFREIGHT
                cmdToExecute.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                ' Negative decimals are passed like any other value, so a ROUNDING of -0.02 is
                ' stored as -0.02.
                cmdToExecute.Parameters.Add("@ROUNDING", SqlDbType.Decimal).Value = decROUNDING
                cmdToExecute.Parameters.Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
                cmdToExecute.Parameters.Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
                cmdToExecute.Parameters.Add("@SETT_DISCOUNT", SqlDbType.Decimal).Value = decSETT_DISCOUNT
                cmdToExecute.Parameters.Add("@LAYBY_AMOUNT", SqlDbType.Decimal).Value = decLAYBY_AMOUNT
                cmdToExecute.Parameters.Add("@PARTS_AMOUNT", SqlDbType.Decimal).Value = decPARTS_AMOUNT
                cmdToExecute.Parameters.Add("@PARTS_COST", SqlDbType.Decimal).Value = decPARTS_COST
                cmdToExecute.Parameters.Add("@SERVICE_AMOUNT", SqlDbType.Decimal).Value = decSERVICE_AMOUNT
                cmdToExecute.Parameters.Add("@SERVICE_COST", SqlDbType.Decimal).Value = decSERVICE_COST
                cmdToExecute.Parameters.Add("@JOB_AMOUNT", SqlDbType.Decimal).Value = decJOB_AMOUNT
                cmdToExecute.Parameters.Add("@JOB_COST", SqlDbType.Decimal).Value = decJOB_COST
                cmdToExecute.Parameters.Add("@CONSUM_AMOUNT", SqlDbType.Decimal).Value = decCONSUM_AMOUNT
                cmdToExecute.Parameters.Add("@CONSUM_COST", SqlDbType.Decimal).Value = decCONSUM_COST
                cmdToExecute.Parameters.Add("@SUBLET_AMOUNT", SqlDbType.Decimal).Value = decSUBLET_AMOUNT
                cmdToExecute.Parameters.Add("@SUBLET_COST", SqlDbType.Decimal).Value = decSUBLET_COST
                ' VarChar is a non-Unicode type, so text is converted to the column's code page on
                ' the server. Characters outside that code page may be stored as substitute
                ' characters.
                cmdToExecute.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                cmdToExecute.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                ' OUTSTANDING is an ordinary Char parameter with no default. Whatever flag text
                ' the caller passes, even an empty string, is what gets written.
                cmdToExecute.Parameters.Add("@OUTSTANDING", SqlDbType.Char).Value = strOUTSTANDING
                cmdToExecute.Parameters.Add("@TAX_NUMBER", SqlDbType.VarChar).Value = strTAX_NUMBER
                cmdToExecute.Parameters.Add("@ORDER_NUMBER", SqlDbType.VarChar).Value = strORDER_NUMBER
                ' Fractional hours keep their fraction on the way out. An HOURS_WORKED of 1.25 is
                ' sent with scale 2, and any further rounding happens in the database.
                cmdToExecute.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
                cmdToExecute.Parameters.Add("@DESPATCH_BY", SqlDbType.VarChar).Value = strDESPATCH_BY
                cmdToExecute.Parameters.Add("@DEL_NAME", SqlDbType.VarChar).Value = strDEL_NAME
                cmdToExecute.Parameters.Add("@DEL_ADDRESS1", SqlDbType.VarChar).Value = strDEL_ADDRESS1
                cmdToExecute.Parameters.Add("@DEL_ADDRESS2", SqlDbType.VarChar).Value = strDEL_ADDRESS2
                cmdToExecute.Parameters.Add("@DEL_SUBURB", SqlDbType.VarChar).Value = strDEL_SUBURB
                cmdToExecute.Parameters.Add("@DEL_STATE", SqlDbType.VarChar).Value = strDEL_STATE
                cmdToExecute.Parameters.Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = strDEL_POSTCODE
                ' FOLLOW_UP_DATE is a plain DateTime, not a nullable one, so this method has no
                ' way to store NULL for it. A caller with no follow-up still has to pass a date
                ' inside the SqlDbType.DateTime range.
                cmdToExecute.Parameters.Add("@FOLLOW_UP_DATE", SqlDbType.DateTime).Value = dtFOLLOW_UP_DATE
                cmdToExecute.Parameters.Add("@SPEEDO", SqlDbType.VarChar).Value = strSPEEDO
                cmdToExecute.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
                ' NOTES, FOLLOW_UP_NOTES and RO_NOTES are sized from each value like the other
                ' strings. Long notes are sent whole, and any length limit is enforced only by the
                ' column.
                cmdToExecute.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                cmdToExecute.Parameters.Add("@FOLLOW_UP_NOTES", SqlDbType.VarChar).Value = strFOLLOW_UP_NOTES
                cmdToExecute.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
                ' PAYTYPES_ID is written as passed. The EFT fields that follow are not checked
                ' against it or against one another.
                cmdToExecute.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
                cmdToExecute.Parameters.Add("@EFT", SqlDbType.Char).Value = strEFT
                cmdToExecute.Parameters.Add("@EFT_STATUS", SqlDbType.SmallInt).Value = shtEFT_STATUS
                cmdToExecute.Parameters.Add("@EFT_ALLOCATION", SqlDbType.SmallInt).Value = shtEFT_ALLOCATION
                ' The EFT account details are plain VarChar text. No format, such as a digit
                ' count, is checked for EFT_ACCOUNT or EFT_BANK_BSB before they are sent.
                cmdToExecute.Parameters.Add("@EFT_CHEQUE_NAME", SqlDbType.VarChar).Value = strEFT_CHEQUE_NAME
                cmdToExecute.Parameters.Add("@EFT_ACCOUNT", SqlDbType.VarChar).Value = strEFT_ACCOUNT
                cmdToExecute.Parameters.Add("@EFT_BANK_BSB", SqlDbType.VarChar).Value = strEFT_BANK_BSB
                cmdToExecute.Parameters.Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
                cmdToExecute.Parameters.Add("@PRINT_LABELS", SqlDbType.Char).Value = strPRINT_LABELS
                cmdToExecute.Parameters.Add("@FLOORPLAN_AMT", SqlDbType.Decimal).Value = decFLOORPLAN_AMT
                cmdToExecute.Parameters.Add("@VEHICLE_DEBTOR", SqlDbType.Char).Value = strVEHICLE_DEBTOR
                cmdToExecute.Parameters.Add("@PRINT_DISCOUNT", SqlDbType.Char).Value = strPRINT_DISCOUNT
                cmdToExecute.Parameters.Add("@DISCOUNT_DESC", SqlDbType.VarChar).Value = strDISCOUNT_DESC
                cmdToExecute.Parameters.Add("@VEHICLE_SWAP", SqlDbType.Char).Value = strVEHICLE_SWAP
                cmdToExecute.Parameters.Add("@VEHICLE_AMOUNT", SqlDbType.Decimal).Value = decVEHICLE_AMOUNT
                ' USER_CODE travels as a SmallInt with the same range as its Short argument, so
                ' any Short value the caller holds is accepted on this side.
                cmdToExecute.Parameters.Add("@USER_CODE", SqlDbType.SmallInt).Value = shtUSER_CODE
                cmdToExecute.Parameters.Add("@GST_FREE_AMT", SqlDbType.Decimal).Value = decGST_FREE_AMT
                cmdToExecute.Parameters.Add("@FUEL_AMOUNT", SqlDbType.Decimal).Value = decFUEL_AMOUNT
                cmdToExecute.Parameters.Add("@FUEL_COST", SqlDbType.Decimal).Value = decFUEL_COST
                ' Like the money values, LITRES_SOLD keeps the scale it carries. A value of 45.678
                ' is sent with three decimal places and is rounded only if the column has fewer.
                cmdToExecute.Parameters.Add("@LITRES_SOLD", SqlDbType.Decimal).Value = decLITRES_SOLD
                cmdToExecute.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
                cmdToExecute.Parameters.Add("@DECLARATION", SqlDbType.Char).Value = strDECLARATION
                cmdToExecute.Parameters.Add("@HOLDEN_STATUS", SqlDbType.Char).Value = strHOLDEN_STATUS
                cmdToExecute.Parameters.Add("@CLAIM_TYPE", SqlDbType.VarChar).Value = strCLAIM_TYPE
                cmdToExecute.Parameters.Add("@FAILURE_CODE", SqlDbType.VarChar).Value = strFAILURE_CODE
                cmdToExecute.Parameters.Add("@CAUSE_PART", SqlDbType.VarChar).Value = strCAUSE_PART
                cmdToExecute.Parameters.Add("@PRIMARY_CODE", SqlDbType.Char).Value = strPRIMARY_CODE
                ' DELADD_REC is set independently of the DEL_ text fields. A non-zero record
                ' number and filled DEL_ values are both written, and this method makes no choice
                ' between them.
                cmdToExecute.Parameters.Add("@DELADD_REC", SqlDbType.Int).Value = intDELADD_REC
                cmdToExecute.Parameters.Add("@CREDIT_PERIOD", SqlDbType.SmallInt).Value = shtCREDIT_PERIOD
                cmdToExecute.Parameters.Add("@OWNER_ID", SqlDbType.Int).Value = intOWNER_ID
                cmdToExecute.Parameters.Add("@VEHACCOUNT_ID", SqlDbType.Int).Value = intVEHACCOUNT_ID
                cmdToExecute.Parameters.Add("@JOB_STATUS", SqlDbType.Char).Value = strJOB_STATUS
                cmdToExecute.Parameters.Add("@PICKER", SqlDbType.Char).Value = strPICKER
                ' PICK_TIME, DROP_OFF_TIME and PICK_UP_TIME are decimals, not DateTime values.
                ' They reach the database as numbers, with no date conversion or range check.
                cmdToExecute.Parameters.Add("@PICK_TIME", SqlDbType.Decimal).Value = decPICK_TIME
                cmdToExecute.Parameters.Add("@GLDEBTOR_ID", SqlDbType.Int).Value = intGLDEBTOR_ID
                cmdToExecute.Parameters.Add("@RECON_STATUS", SqlDbType.Char).Value = strRECON_STATUS
                cmdToExecute.Parameters.Add("@RECON_PRODDTL_ID", SqlDbType.Int).Value = intRECON_PRODDTL_ID
                cmdToExecute.Parameters.Add("@PRINTED", SqlDbType.Char).Value = strPRINTED
                cmdToExecute.Parameters.Add("@DROP_OFF_TIME", SqlDbType.Decimal).Value = decDROP_OFF_TIME
                cmdToExecute.Parameters.Add("@PICK_UP_TIME", SqlDbType.Decimal).Value = decPICK_UP_TIME
                cmdToExecute.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                cmdToExecute.Parameters.Add("@BPAY_REFERENCE", SqlDbType.Char).Value = strBPAY_REFERENCE
                cmdToExecute.Parameters.Add("@EFT_REFERENCE", SqlDbType.Char).Value = strEFT_REFERENCE
                ' PICK_UP_DATE is separate from the decimal PICK_UP_TIME above. The two are stored
                ' side by side, and neither is computed from the other.
                cmdToExecute.Parameters.Add("@PICK_UP_DATE", SqlDbType.DateTime).Value = dtPICK_UP_DATE
                ' The parameter name keeps the mixed-case spelling Van_ID, which matches the
                ' placeholder in the VALUES list.
                cmdToExecute.Parameters.Add("@Van_ID", SqlDbType.Int).Value = intVan_ID
                cmdToExecute.Parameters.Add("@LOY_ACCRUED_PTS", SqlDbType.Int).Value = intLOY_ACCRUED_PTS
                cmdToExecute.Parameters.Add("@LOY_REDEEMED_PTS", SqlDbType.Int).Value = intLOY_REDEEMED_PTS
                ' LOY_REDEEMED_MNY is a decimal, while the two point counts are integers. This
                ' method does not convert points into money or check one against the other.
                cmdToExecute.Parameters.Add("@LOY_REDEEMED_MNY", SqlDbType.Decimal).Value = decLOY_REDEEMED_MNY
                cmdToExecute.Parameters.Add("@EXT_SOURCE_ID", SqlDbType.Int).Value = intEXT_SOURCE_ID
                cmdToExecute.Parameters.Add("@DISCOUNT_AMT", SqlDbType.Decimal).Value = decDISCOUNT_AMT
                cmdToExecute.Parameters.Add("@EXT_SOURCE_TYPE", SqlDbType.Char).Value = strEXT_SOURCE_TYPE
                cmdToExecute.Parameters.Add("@VEH_HOURS", SqlDbType.Int).Value = intVEH_HOURS
                ' CREATED_TS comes from the caller rather than from the server clock.
                ' SqlDbType.DateTime keeps time in steps of about 3.33 milliseconds, so a value at
                ' 10:15:30.001 is stored as 10:15:30.000 and one at 10:15:30.005 as 10:15:30.007.
                cmdToExecute.Parameters.Add("@CREATED_TS", SqlDbType.DateTime).Value = dtCREATED_TS
                cmdToExecute.Parameters.Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = strDEL_COUNTRY
                cmdToExecute.Parameters.Add("@AUTH_NUM", SqlDbType.VarChar).Value = strAUTH_NUM
                ' SERVER_ID is a plain Integer. Unlike the two sync values below, it cannot be
                ' written as NULL.
                cmdToExecute.Parameters.Add("@SERVER_ID", SqlDbType.Int).Value = intSERVER_ID

                ' HasValue is tested so that a missing sync token is stored as NULL. A token of 0
                ' has a value and is stored as 0. When a value is present, the nullable is boxed
                ' as its Integer.
                If Not intSYNC_TOKEN.HasValue Then
                    ' DBNull.Value with SqlDbType.Int sends a typed NULL integer, so the server
                    ' receives NULL for SYNC_TOKEN in the parameter's declared type.
                    cmdToExecute.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' Here HasValue is True, so the parameter carries a number. Passing -1, 0 or
                    ' 42 writes exactly that number.
                    cmdToExecute.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                ' This follows the same rule as SYNC_TOKEN: no value gives NULL, while 0 or any
                ' other number is written as it is.
                If Not intSYNC_NEW_REC.HasValue Then
                    ' SYNC_NEW_REC is named explicitly in the INSERT column list, so an absent
                    ' value writes NULL and does not fall back to any column default.
                    cmdToExecute.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' SYNC_NEW_REC is set independently of SYNC_TOKEN. Either one may be NULL
                    ' while the other holds a number, and no combination is rejected here.
                    cmdToExecute.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If

                ' The affected-row count is not used; success is taken to mean that no exception
                ' was thrown.
                cmdToExecute.ExecuteNonQuery()
            End Using

        Catch odExc As System.Threading.ThreadAbortException
            ' Catch clauses are tried in order, so this one must stay above the general Catch. The
            ' bare Throw rethrows a ThreadAbortException with its original stack trace and keeps
            ' it out of the ApplicationException wrapping below.
            Throw
        Catch ex As Exception
            ' Every other failure is rethrown as an ApplicationException whose message names this
            ' method and table; the original exception is kept as InnerException, so its type and
            ' SQL error details are still there for callers.
            Throw New System.ApplicationException("clsDbTRANSH.Insert: Error inserting record to table ""TRANSH"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

End Class
