' Writes one row of the TRANSH table, picked by RECNUM, through two shared Update overloads that
' differ in how the SET clause is formed. The first takes every column as a typed argument and
' always rewrites all of them with a fixed statement. The second builds the SET clause from
' whatever SqlParameter objects the caller passes, so only those columns change. Both run a single
' ExecuteNonQuery on the caller's SqlConnection, which must already be open. Both turn any failure
' except ThreadAbortException into an ApplicationException that names the method and keeps the
' original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSH

#Region " TRANSH.Update[by full record] "

	''' <summary>
	''' Update a record in the table "TRANSH".
	''' </summary>
	''' <param name="scConnection">Connection the command will use</param>
	Friend Shared Sub Update(	scConnection					As SqlConnection, _
								intRECNUM						As Integer, _
								intID							As Integer, _
								intACCOUNT_ID					As Integer, _
								intSALESMAN_ID					As Integer, _
								intCOMPANY_ID					As Integer, _
								intBRANCH_ID					As Integer, _
								intBANK_ID						As Integer, _
								intPAYEE_ID						As Integer, _
								intMESSAGES_ID					As Integer, _
								intVEHICLES_ID					As Integer, _
								strREF1							As String, _
								strREF2							As String, _
								shtLINE_COUNT					As Int16, _
								strINVOICE_TYPE					As String, _
								shtINVOICE_STATUS				As Int16, _
								shtHOURS_STATUS					As Int16, _
								dtENT_DATE						As DateTime, _
								dtPOST_DATE						As DateTime, _
								dtREF_DATE						As DateTime, _
								shtYEAR							As Int16, _
								shtPERIOD						As Int16, _
								strDESC							As String, _
								strDESC2						As String, _
								decAMOUNT						As Decimal, _
								decBALANCE						As Decimal, _
								decCR_INV_BALANCE				As Decimal, _
								decINTERNAL_AMOUNT				As Decimal, _
								decWARRANTY_AMOUNT				As Decimal, _
								decCOST							As Decimal, _
								decINTERNAL_COST				As Decimal, _
								decWARRANTY_COST				As Decimal, _
								decTAX_COST						As Decimal, _
								decSUBTOTAL						As Decimal, _
								decFREIGHT						As Decimal, _
								decSALES_TAX					As Decimal, _
								decROUNDING						As Decimal, _
								decTAX_DIFFERENCE				As Decimal, _
								decCOST_DIFFERENCE				As Decimal, _
								decSETT_DISCOUNT				As Decimal, _
								decLAYBY_AMOUNT					As Decimal, _
								decPARTS_AMOUNT					As Decimal, _
								decPARTS_COST					As Decimal, _
								decSERVICE_AMOUNT				As Decimal, _
								decSERVICE_COST					As Decimal, _
								decJOB_AMOUNT					As Decimal, _
								decJOB_COST						As Decimal, _
								decCONSUM_AMOUNT				As Decimal, _
								decCONSUM_COST					As Decimal, _
								decSUBLET_AMOUNT				As Decimal, _
								decSUBLET_COST					As Decimal, _
								strSOURCE						As String, _
								strTYPE							As String, _
								strOUTSTANDING					As String, _
								strTAX_NUMBER					As String, _
								strORDER_NUMBER					As String, _
								decHOURS_WORKED					As Decimal, _
								strDESPATCH_BY					As String, _
								strDEL_NAME						As String, _
								strDEL_ADDRESS1					As String, _
								strDEL_ADDRESS2					As String, _
								strDEL_SUBURB					As String, _
								strDEL_STATE					As String, _
								strDEL_POSTCODE					As String, _
								dtFOLLOW_UP_DATE				As DateTime, _
								strSPEEDO						As String, _
								strPHONE						As String, _
								strNOTES						As String, _
								strFOLLOW_UP_NOTES				As String, _
								strRO_NOTES						As String, _
								intPAYTYPES_ID					As Integer, _
								strEFT							As String, _
								shtEFT_STATUS					As Int16, _
								shtEFT_ALLOCATION				As Int16, _
								strEFT_CHEQUE_NAME				As String, _
								strEFT_ACCOUNT					As String, _
								strEFT_BANK_BSB					As String, _
								decDEPOSIT_AMOUNT				As Decimal, _
								strPRINT_LABELS					As String, _
								decFLOORPLAN_AMT				As Decimal, _
								strVEHICLE_DEBTOR				As String, _
								strPRINT_DISCOUNT				As String, _
								strDISCOUNT_DESC				As String, _
								strVEHICLE_SWAP					As String, _
								decVEHICLE_AMOUNT				As Decimal, _
								shtUSER_CODE					As Int16, _
								decGST_FREE_AMT					As Decimal, _
								decFUEL_AMOUNT					As Decimal, _
								decFUEL_COST					As Decimal, _
								decLITRES_SOLD					As Decimal, _
								intIMPORT_ID					As Integer, _
								strDECLARATION					As String, _
								strHOLDEN_STATUS				As String, _
								strCLAIM_TYPE					As String, _
								strFAILURE_CODE					As String, _
								strCAUSE_PART					As String, _
								strPRIMARY_CODE					As String, _
								intDELADD_REC					As Integer, _
								shtCREDIT_PERIOD				As Int16, _
								intOWNER_ID						As Integer, _
								intVEHACCOUNT_ID				As Integer, _
								strJOB_STATUS					As String, _
								strPICKER						As String, _
								decPICK_TIME					As Decimal, _
								intGLDEBTOR_ID					As Integer, _
								strRECON_STATUS					As String, _
								intRECON_PRODDTL_ID				As Integer, _
								strPRINTED						As String, _
								decDROP_OFF_TIME				As Decimal, _
								decPICK_UP_TIME					As Decimal, _
								intPOSITION						As Integer, _
								strBPAY_REFERENCE				As String, _
								strEFT_REFERENCE				As String, _
								dtPICK_UP_DATE					As DateTime, _
								intVan_ID						As Integer, _
								intLOY_ACCRUED_PTS				As Integer, _
								intLOY_REDEEMED_PTS				As Integer, _
								decLOY_REDEEMED_MNY				As Decimal, _
								intEXT_SOURCE_ID				As Integer, _
								decDISCOUNT_AMT					As Decimal, _
								strEXT_SOURCE_TYPE				As String, _
								intVEH_HOURS					As Integer, _
								dtCREATED_TS					As DateTime, _
								strDEL_COUNTRY					As String, _
								strAUTH_NUM						As String, _
								intSERVER_ID					As Integer, _
								intSYNC_TOKEN					As Nullable(Of Integer), _
								intSYNC_NEW_REC					As Nullable(Of Integer))
		' The Try covers building the statement, binding the parameters and running it, so an
		' error from any of these steps reaches the caller as the wrapped ApplicationException
		' below.
		Try
			' Every column except RECNUM is assigned, so a caller must pass the current value of
			' each field it does not mean to change; RECNUM appears only in the WHERE clause and
			' is never rewritten. Brackets around names such as DESC, which is a T-SQL keyword,
			' let them parse as column names. Each @name here must match a name added below,
			' because SqlClient binds text-command parameters by name, not by the order of the Add
			' calls.
			Dim strSQL As String = "UPDATE [TRANSH] SET [ID] = @ID, [ACCOUNT_ID] = @ACCOUNT_ID, [SALESMAN_ID] = @SALESMAN_ID, [COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, [BANK_ID] = @BANK_ID, [PAYEE_ID] = @PAYEE_ID, [MESSAGES_ID] = @MESSAGES_ID, [VEHICLES_ID] = @VEHICLES_ID, [REF1] = @REF1, [REF2] = @REF2, [LINE_COUNT] = @LINE_COUNT, [INVOICE_TYPE] = @INVOICE_TYPE, [INVOICE_STATUS] = @INVOICE_STATUS, [HOURS_STATUS] = @HOURS_STATUS, [ENT_DATE] = @ENT_DATE, [POST_DATE] = @POST_DATE, [REF_DATE] = @REF_DATE, [YEAR] = @YEAR, [PERIOD] = @PERIOD, [DESC] = @DESC, [DESC2] = @DESC2, [AMOUNT] = @AMOUNT, [BALANCE] = @BALANCE, [CR_INV_BALANCE] = @CR_INV_BALANCE, [INTERNAL_AMOUNT] = @INTERNAL_AMOUNT, [WARRANTY_AMOUNT] = @WARRANTY_AMOUNT, [COST] = @COST, [INTERNAL_COST] = @INTERNAL_COST, [WARRANTY_COST] = @WARRANTY_COST, [TAX_COST] = @TAX_COST, [SUBTOTAL] = @SUBTOTAL, [FREIGHT] = @FREIGHT, [SALES_TAX] = @SALES_TAX, [ROUNDING] = @ROUNDING, [TAX_DIFFERENCE] = @TAX_DIFFERENCE, [COST_DIFFERENCE] = @COST_DIFFERENCE, [SETT_DISCOUNT] = @SETT_DISCOUNT, [LAYBY_AMOUNT] = @LAYBY_AMOUNT, [PARTS_AMOUNT] = @PARTS_AMOUNT, [PARTS_COST] = @PARTS_COST, [SERVICE_AMOUNT] = @SERVICE_AMOUNT, [SERVICE_COST] = @SERVICE_COST, [JOB_AMOUNT] = @JOB_AMOUNT, [JOB_COST] = @JOB_COST, [CONSUM_AMOUNT] = @CONSUM_AMOUNT, [CONSUM_COST] = @CONSUM_COST, [SUBLET_AMOUNT] = @SUBLET_AMOUNT, [SUBLET_COST] = @SUBLET_COST, [SOURCE] = @SOURCE, [TYPE] = @TYPE, [OUTSTANDING] = @OUTSTANDING, [TAX_NUMBER] = @TAX_NUMBER, [ORDER_NUMBER] = @ORDER_NUMBER, [HOURS_WORKED] = @HOURS_WORKED, [DESPATCH_BY] = @DESPATCH_BY, [DEL_NAME] = @DEL_NAME, [DEL_ADDRESS1] = @DEL_ADDRESS1, [DEL_ADDRESS2] = @DEL_ADDRESS2, [DEL_SUBURB] = @DEL_SUBURB, [DEL_STATE] = @DEL_STATE, [DEL_POSTCODE] = @DEL_POSTCODE, [FOLLOW_UP_DATE] = @FOLLOW_UP_DATE, [SPEEDO] = @SPEEDO, [PHONE] = @PHONE, [NOTES] = @NOTES, [FOLLOW_UP_NOTES] = @FOLLOW_UP_NOTES, [RO_NOTES] = @RO_NOTES, [PAYTYPES_ID] = @PAYTYPES_ID, [EFT] = @EFT, [EFT_STATUS] = @EFT_STATUS, [EFT_ALLOCATION] = @EFT_ALLOCATION, [EFT_CHEQUE_NAME] = @EFT_CHEQUE_NAME, [EFT_ACCOUNT] = @EFT_ACCOUNT, [EFT_BANK_BSB] = @EFT_BANK_BSB, [DEPOSIT_AMOUNT] = @DEPOSIT_AMOUNT, [PRINT_LABELS] = @PRINT_LABELS, [FLOORPLAN_AMT] = @FLOORPLAN_AMT, [VEHICLE_DEBTOR] = @VEHICLE_DEBTOR, [PRINT_DISCOUNT] = @PRINT_DISCOUNT, [DISCOUNT_DESC] = @DISCOUNT_DESC, [VEHICLE_SWAP] = @VEHICLE_SWAP, [VEHICLE_AMOUNT] = @VEHICLE_AMOUNT, [USER_CODE] = @USER_CODE, [GST_FREE_AMT] = @GST_FREE_AMT, [FUEL_AMOUNT] = @FUEL_AMOUNT, [FUEL_COST] = @FUEL_COST, [LITRES_SOLD] = @LITRES_SOLD, [IMPORT_ID] = @IMPORT_ID, [DECLARATION] = @DECLARATION, [HOLDEN_STATUS] = @HOLDEN_STATUS, [CLAIM_TYPE] = @CLAIM_TYPE, [FAILURE_CODE] = @FAILURE_CODE, [CAUSE_PART] = @CAUSE_PART, [PRIMARY_CODE] = @PRIMARY_CODE, [DELADD_REC] = @DELADD_REC, [CREDIT_PERIOD] = @CREDIT_PERIOD, [OWNER_ID] = @OWNER_ID, [VEHACCOUNT_ID] = @VEHACCOUNT_ID, [JOB_STATUS] = @JOB_STATUS, [PICKER] = @PICKER, [PICK_TIME] = @PICK_TIME, [GLDEBTOR_ID] = @GLDEBTOR_ID, [RECON_STATUS] = @RECON_STATUS, [RECON_PRODDTL_ID] = @RECON_PRODDTL_ID, [PRINTED] = @PRINTED, [DROP_OFF_TIME] = @DROP_OFF_TIME, [PICK_UP_TIME] = @PICK_UP_TIME, [POSITION] = @POSITION, [BPAY_REFERENCE] = @BPAY_REFERENCE, [EFT_REFERENCE] = @EFT_REFERENCE, [PICK_UP_DATE] = @PICK_UP_DATE, [Van_ID] = @Van_ID, [LOY_ACCRUED_PTS] = @LOY_ACCRUED_PTS, [LOY_REDEEMED_PTS] = @LOY_REDEEMED_PTS, [LOY_REDEEMED_MNY] = @LOY_REDEEMED_MNY, [EXT_SOURCE_ID] = @EXT_SOURCE_ID, [DISCOUNT_AMT] = @DISCOUNT_AMT, [EXT_SOURCE_TYPE] = @EXT_SOURCE_TYPE, [VEH_HOURS] = @VEH_HOURS, [CREATED_TS] = @CREATED_TS, [DEL_COUNTRY] = @DEL_COUNTRY, [AUTH_NUM] = @AUTH_NUM, [SERVER_ID] = @SERVER_ID, [SYNC_TOKEN] = @SYNC_TOKEN, [SYNC_NEW_REC] = @SYNC_NEW_REC WHERE [RECNUM] = @RECNUM"
			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
				' Added first, but this only selects the row to change. A RECNUM that matches no
				' row updates nothing and raises no error.
				cmdToExecute.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				cmdToExecute.Parameters.Add("@ID", SqlDbType.Int).Value = intID
				cmdToExecute.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
				cmdToExecute.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
				cmdToExecute.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
				cmdToExecute.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
				cmdToExecute.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
				cmdToExecute.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
				cmdToExecute.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
				cmdToExecute.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
				' String parameters other than @DESC are assigned directly. A Nothing value leaves
				' the parameter without a value, and the server then rejects the statement for a
				' parameter that was not supplied, so callers must pass a string here, possibly
				' empty.
				cmdToExecute.Parameters.Add("@REF1", SqlDbType.VarChar).Value = strREF1
				cmdToExecute.Parameters.Add("@REF2", SqlDbType.VarChar).Value = strREF2
				cmdToExecute.Parameters.Add("@LINE_COUNT", SqlDbType.SmallInt).Value = shtLINE_COUNT
				' No size is given for Char and VarChar parameters, so SqlClient takes the length
				' from the value. Whether a value too long for its column is cut or rejected
				' depends on the server.
				cmdToExecute.Parameters.Add("@INVOICE_TYPE", SqlDbType.Char).Value = strINVOICE_TYPE
				cmdToExecute.Parameters.Add("@INVOICE_STATUS", SqlDbType.SmallInt).Value = shtINVOICE_STATUS
				cmdToExecute.Parameters.Add("@HOURS_STATUS", SqlDbType.SmallInt).Value = shtHOURS_STATUS
				' SqlDbType.DateTime accepts only the SQL Server datetime range. An unset Date
				' such as DateTime.MinValue falls below that range and fails when the command
				' runs, which also holds for the other date arguments.
				cmdToExecute.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
				cmdToExecute.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
				cmdToExecute.Parameters.Add("@REF_DATE", SqlDbType.DateTime).Value = dtREF_DATE
				cmdToExecute.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
				cmdToExecute.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
				' @DESC is one of three parameters mapped to NULL when no value is given, here
				' when the string is Nothing. This lets the description column be cleared to NULL,
				' while other strings given Nothing fail as described above.
				If strDESC Is Nothing Then
					cmdToExecute.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
				Else
					cmdToExecute.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
				End If	
				' Unlike @DESC just above, @DESC2 has no Nothing check, so it follows the same
				' rule as the other strings.
				cmdToExecute.Parameters.Add("@DESC2", SqlDbType.Char).Value = strDESC2
				' Decimal parameters carry no precision or scale, so SqlClient takes them from the
				' value and the server converts to the column's type. A value with more integer
				' digits than the column allows fails with an overflow, which gets wrapped below.
				cmdToExecute.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
				cmdToExecute.Parameters.Add("@BALANCE", SqlDbType.Decimal).Value = decBALANCE
				cmdToExecute.Parameters.Add("@CR_INV_BALANCE", SqlDbType.Decimal).Value = decCR_INV_BALANCE
				cmdToExecute.Parameters.Add("@INTERNAL_AMOUNT", SqlDbType.Decimal).Value = decINTERNAL_AMOUNT
				cmdToExecute.Parameters.Add("@WARRANTY_AMOUNT", SqlDbType.Decimal).Value = decWARRANTY_AMOUNT
				cmdToExecute.Parameters.Add("@COST", SqlDbType.Decimal).Value = decCOST
				cmdToExecute.Parameters.Add("@INTERNAL_COST", SqlDbType.Decimal).Value = decINTERNAL_COST
				cmdToExecute.Parameters.Add("@WARRANTY_COST", SqlDbType.Decimal).Value = decWARRANTY_COST
				cmdToExecute.Parameters.Add("@TAX_COST", SqlDbType.Decimal).Value = decTAX_COST
				cmdToExecute.Parameters.Add("@SUBTOTAL", SqlDbType.Decimal).Value = decSUBTOTAL
				cmdToExecute.Parameters.Add("@FREIGHT", SqlDbType.Decimal).Value = decFREIGHT
				cmdToExecute.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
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
				cmdToExecute.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
				cmdToExecute.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
				cmdToExecute.Parameters.Add("@OUTSTANDING", SqlDbType.Char).Value = strOUTSTANDING
				cmdToExecute.Parameters.Add("@TAX_NUMBER", SqlDbType.VarChar).Value = strTAX_NUMBER
				cmdToExecute.Parameters.Add("@ORDER_NUMBER", SqlDbType.VarChar).Value = strORDER_NUMBER
				' Hours and litres use the same Decimal binding as the money fields, so the same
				' inferred precision and overflow rule applies.
				cmdToExecute.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
				cmdToExecute.Parameters.Add("@DESPATCH_BY", SqlDbType.VarChar).Value = strDESPATCH_BY
				cmdToExecute.Parameters.Add("@DEL_NAME", SqlDbType.VarChar).Value = strDEL_NAME
				cmdToExecute.Parameters.Add("@DEL_ADDRESS1", SqlDbType.VarChar).Value = strDEL_ADDRESS1
				cmdToExecute.Parameters.Add("@DEL_ADDRESS2", SqlDbType.VarChar).Value = strDEL_ADDRESS2
				cmdToExecute.Parameters.Add("@DEL_SUBURB", SqlDbType.VarChar).Value = strDEL_SUBURB
				cmdToExecute.Parameters.Add("@DEL_STATE", SqlDbType.VarChar).Value = strDEL_STATE
				cmdToExecute.Parameters.Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = strDEL_POSTCODE
				cmdToExecute.Parameters.Add("@FOLLOW_UP_DATE", SqlDbType.DateTime).Value = dtFOLLOW_UP_DATE
				cmdToExecute.Parameters.Add("@SPEEDO", SqlDbType.VarChar).Value = strSPEEDO
				cmdToExecute.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
				cmdToExecute.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
				cmdToExecute.Parameters.Add("@FOLLOW_UP_NOTES", SqlDbType.VarChar).Value = strFOLLOW_UP_NOTES
				cmdToExecute.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
				' Integer keys such as this are written as given. Nothing maps 0 to NULL, so 0 is
				' stored as the value 0.
				cmdToExecute.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
				cmdToExecute.Parameters.Add("@EFT", SqlDbType.Char).Value = strEFT
				cmdToExecute.Parameters.Add("@EFT_STATUS", SqlDbType.SmallInt).Value = shtEFT_STATUS
				cmdToExecute.Parameters.Add("@EFT_ALLOCATION", SqlDbType.SmallInt).Value = shtEFT_ALLOCATION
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
				' Int16 arguments map to SmallInt, so any value a caller can pass fits the
				' parameter type.
				cmdToExecute.Parameters.Add("@USER_CODE", SqlDbType.SmallInt).Value = shtUSER_CODE
				cmdToExecute.Parameters.Add("@GST_FREE_AMT", SqlDbType.Decimal).Value = decGST_FREE_AMT
				cmdToExecute.Parameters.Add("@FUEL_AMOUNT", SqlDbType.Decimal).Value = decFUEL_AMOUNT
				cmdToExecute.Parameters.Add("@FUEL_COST", SqlDbType.Decimal).Value = decFUEL_COST
				cmdToExecute.Parameters.Add("@LITRES_SOLD", SqlDbType.Decimal).Value = decLITRES_SOLD
				cmdToExecute.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
				cmdToExecute.Parameters.Add("@DECLARATION", SqlDbType.Char).Value = strDECLARATION
				cmdToExecute.Parameters.Add("@HOLDEN_STATUS", SqlDbType.Char).Value = strHOLDEN_STATUS
				cmdToExecute.Parameters.Add("@CLAIM_TYPE", SqlDbType.VarChar).Value = strCLAIM_TYPE
				cmdToExecute.Parameters.Add("@FAILURE_CODE", SqlDbType.VarChar).Value = strFAILURE_CODE
				cmdToExecute.Parameters.Add("@CAUSE_PART", SqlDbType.VarChar).Value = strCAUSE_PART
				cmdToExecute.Parameters.Add("@PRIMARY_CODE", SqlDbType.Char).Value = strPRIMARY_CODE
				cmdToExecute.Parameters.Add("@DELADD_REC", SqlDbType.Int).Value = intDELADD_REC
				cmdToExecute.Parameters.Add("@CREDIT_PERIOD", SqlDbType.SmallInt).Value = shtCREDIT_PERIOD
				cmdToExecute.Parameters.Add("@OWNER_ID", SqlDbType.Int).Value = intOWNER_ID
				cmdToExecute.Parameters.Add("@VEHACCOUNT_ID", SqlDbType.Int).Value = intVEHACCOUNT_ID
				cmdToExecute.Parameters.Add("@JOB_STATUS", SqlDbType.Char).Value = strJOB_STATUS
				cmdToExecute.Parameters.Add("@PICKER", SqlDbType.Char).Value = strPICKER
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
				cmdToExecute.Parameters.Add("@PICK_UP_DATE", SqlDbType.DateTime).Value = dtPICK_UP_DATE
				cmdToExecute.Parameters.Add("@Van_ID", SqlDbType.Int).Value = intVan_ID
				cmdToExecute.Parameters.Add("@LOY_ACCRUED_PTS", SqlDbType.Int).Value = intLOY_ACCRUED_PTS
				cmdToExecute.Parameters.Add("@LOY_REDEEMED_PTS", SqlDbType.Int).Value = intLOY_REDEEMED_PTS
				cmdToExecute.Parameters.Add("@LOY_REDEEMED_MNY", SqlDbType.Decimal).Value = decLOY_REDEEMED_MNY
				cmdToExecute.Parameters.Add("@EXT_SOURCE_ID", SqlDbType.Int).Value = intEXT_SOURCE_ID
				cmdToExecute.Parameters.Add("@DISCOUNT_AMT", SqlDbType.Decimal).Value = decDISCOUNT_AMT
				' Single-character or fixed-width codes use Char, which the server pads with
				' spaces to the column width when stored.
				cmdToExecute.Parameters.Add("@EXT_SOURCE_TYPE", SqlDbType.Char).Value = strEXT_SOURCE_TYPE
				cmdToExecute.Parameters.Add("@VEH_HOURS", SqlDbType.Int).Value = intVEH_HOURS
				cmdToExecute.Parameters.Add("@CREATED_TS", SqlDbType.DateTime).Value = dtCREATED_TS
				cmdToExecute.Parameters.Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = strDEL_COUNTRY
				cmdToExecute.Parameters.Add("@AUTH_NUM", SqlDbType.VarChar).Value = strAUTH_NUM
				' SERVER_ID is a plain Integer like the other keys. Only the two sync values that
				' follow accept a missing value.
				cmdToExecute.Parameters.Add("@SERVER_ID", SqlDbType.Int).Value = intSERVER_ID
				' A Nullable with no value becomes DBNull, so the column is set to NULL. With a
				' value, boxing the Nullable stores just the Integer, so intSYNC_TOKEN = 5 sends 5
				' and Nothing sends NULL.
				If Not intSYNC_TOKEN.HasValue Then
					cmdToExecute.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
				Else
					cmdToExecute.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
				End If
				' The same Nullable-to-NULL mapping as @SYNC_TOKEN, applied to SYNC_NEW_REC.
				If Not intSYNC_NEW_REC.HasValue Then
					cmdToExecute.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
				Else
					cmdToExecute.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
				End If
				' The affected-row count is discarded, so callers cannot tell from this method
				' whether RECNUM matched a row. Any constraint or conversion error from the server
				' surfaces here as a SqlException and is wrapped below.
				cmdToExecute.ExecuteNonQuery()
			End Using
		Catch e As System.Threading.ThreadAbortException
			' ThreadAbortException derives from Exception, so without this clause the general
			' handler below would wrap it. Rethrowing keeps the abort as its own type.
			Throw
		Catch ex As Exception
			' The message joins the method name, the table name and the original text, for example
			' clsDbTRANSH.Update: Error updating record in table "TRANSH": followed by the
			' server's message. The original exception is kept as InnerException for its type and
			' stack.
			Throw New ApplicationException("clsDbTRANSH.Update: Error updating record in table """ & "TRANSH" & """: " & ex.Message, ex)
		End Try
	End Sub


#End Region

#Region " TRANSH.Update(params) "

	''' <summary>
	''' Update a record in the table "TRANSH"
	''' </summary>
	''' <param name="aspParams">The parameters to update</param>
	Friend Shared Sub Update(scConnection as SqlConnection, ParamArray aspParams() As SqlParameter)
		' Holds one "[COLUMN] = @COLUMN" fragment per parameter except @RECNUM, in the order the
		' caller passed them. These fragments become the SET clause.
		Dim aColumns As New List(Of String)
		Try
			' With no parameters, or only @RECNUM, nothing is added, the statement reads SET
			' followed directly by WHERE, and the server rejects it as a syntax error that is
			' wrapped below.
			For Each spThis As SqlParameter In aspParams
				' The column name is the parameter name without its "@", and the name itself is
				' used as the placeholder, so a name without "@" cannot be used either way. This
				' exception is raised inside the Try, so the outer handler wraps it again and the
				' message ends up with the clsDbTRANSH.Update prefix in front of this text.
				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If
				' @RECNUM is matched exactly and case-sensitively, and left out of SET so it only
				' selects the row. It must still be among the parameters, or the WHERE clause
				' refers to an undeclared variable. For @RECNUM=42, @BALANCE=0 and
				' @OUTSTANDING="N" the list becomes "[BALANCE] = @BALANCE" and "[OUTSTANDING] =
				' @OUTSTANDING". TrimStart removes every leading "@", and the remaining name must
				' be an existing TRANSH column, since it goes into the statement as text.
				If spThis.ParameterName <> "@RECNUM" Then aColumns.Add("[" & spThis.ParameterName.TrimStart(New Char(){"@"c}) & "] = " & spThis.ParameterName)
			Next			
			' The fragments are joined with commas in the caller's order. A name passed twice puts
			' the same column into SET twice, which the server rejects.
			Dim strSQL As String = "UPDATE [TRANSH] SET " & String.Join(", ", aColumns.ToArray()) & " WHERE [RECNUM] = @RECNUM"
			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
				' The caller's own parameter objects are attached, not copies, so their types,
				' sizes and values, including DBNull.Value for NULL, go to the server exactly as
				' built. SqlClient lets a parameter belong to only one collection at a time, so
				' reusing these objects with another command can throw.
				cmdToExecute.Parameters.AddRange(aspParams)
				' As in the full-record overload, the affected-row count is discarded, so a RECNUM
				' that matches nothing passes without error.
				cmdToExecute.ExecuteNonQuery()
			End Using
		Catch e As System.Threading.ThreadAbortException
			' Rethrown unchanged for the same reason as in the full-record overload: otherwise the
			' general handler would wrap the abort.
			Throw
		Catch ex As Exception
			' Uses the same message format as the full-record overload, so callers cannot tell
			' from the text which overload failed. Only the stack trace of the inner exception
			' shows this.
			Throw New ApplicationException("clsDbTRANSH.Update: Error updating record in table """ & "TRANSH" & """: " & ex.Message, ex)
		End Try
	End Sub


#End Region

End Class
