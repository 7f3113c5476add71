' Writes changes to existing rows of the TRANSH table, selecting the rows by their RECNUM value.
' One Update overload rewrites every listed column from a fixed argument list, and the other
' overwrites only the columns named by the SqlParameter objects passed to it. Both build a single
' parameterised UPDATE and run it on the connection and transaction the caller supplies, so
' opening the connection, committing and rolling back stay with the caller. Both report any
' failure as an ApplicationException that keeps the original exception as InnerException, except a
' thread abort, which is rethrown unchanged.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbTRANSH

#Region "Methods - Update"
	''' <summary>
	''' Update record in table "TRANSH".
	''' </summary>
	Friend Shared Sub Update(scConnection As SqlConnection, stTransaction As SqlTransaction, _
		intRECNUM As Integer, _
		intID As Integer, _
		intACCOUNT_ID As Integer, _
		intSALESMAN_ID As Integer, _
		intCOMPANY_ID As Integer, _
		intBRANCH_ID As Integer, _
		intBANK_ID As Integer, _
		intPAYEE_ID As Integer, _
		intMESSAGES_ID As Integer, _
		intVEHICLES_ID As Integer, _
		strREF1 As String, _
		strREF2 As String, _
		shtLINE_COUNT As Int16, _
		strINVOICE_TYPE As String, _
		shtINVOICE_STATUS As Int16, _
		shtHOURS_STATUS As Int16, _
		dtENT_DATE As Date, _
		dtPOST_DATE As Date, _
		dtREF_DATE As Date, _
		shtYEAR As Int16, _
		shtPERIOD As Int16, _
		strDESC As String, _
		strDESC2 As String, _
		decAMOUNT As Decimal, _
		decBALANCE As Decimal, _
		decCR_INV_BALANCE As Decimal, _
		decINTERNAL_AMOUNT As Decimal, _
		decWARRANTY_AMOUNT As Decimal, _
		decCOST As Decimal, _
		decINTERNAL_COST As Decimal, _
		decWARRANTY_COST As Decimal, _
		decTAX_COST As Decimal, _
		decSUBTOTAL As Decimal, _
		decFREIGHT As Decimal, _
		decSALES_TAX As Decimal, _
		decROUNDING As Decimal, _
		decTAX_DIFFERENCE As Decimal, _
		decCOST_DIFFERENCE As Decimal, _
		decSETT_DISCOUNT As Decimal, _
		decLAYBY_AMOUNT As Decimal, _
		decPARTS_AMOUNT As Decimal, _
		decPARTS_COST As Decimal, _
		decSERVICE_AMOUNT As Decimal, _
		decSERVICE_COST As Decimal, _
		decJOB_AMOUNT As Decimal, _
		decJOB_COST As Decimal, _
		decCONSUM_AMOUNT As Decimal, _
		decCONSUM_COST As Decimal, _
		decSUBLET_AMOUNT As Decimal, _
		decSUBLET_COST As Decimal, _
		strSOURCE As String, _
		strTYPE As String, _
		strOUTSTANDING As String, _
		strTAX_NUMBER As String, _
		strORDER_NUMBER As String, _
		decHOURS_WORKED As Decimal, _
		strDESPATCH_BY As String, _
		strDEL_NAME As String, _
		strDEL_ADDRESS1 As String, _
		strDEL_ADDRESS2 As String, _
		strDEL_SUBURB As String, _
		strDEL_STATE As String, _
		strDEL_POSTCODE As String, _
		dtFOLLOW_UP_DATE As Date, _
		strSPEEDO As String, _
		strPHONE As String, _
		strNOTES As String, _
		strFOLLOW_UP_NOTES As String, _
		strRO_NOTES As String, _
		intPAYTYPES_ID As Integer, _
		strEFT As String, _
		shtEFT_STATUS As Int16, _
		shtEFT_ALLOCATION As Int16, _
		strEFT_CHEQUE_NAME As String, _
		strEFT_ACCOUNT As String, _
		strEFT_BANK_BSB As String, _
		decDEPOSIT_AMOUNT As Decimal, _
		strPRINT_LABELS As String, _
		decFLOORPLAN_AMT As Decimal, _
		strVEHICLE_DEBTOR As String, _
		strPRINT_DISCOUNT As String, _
		strDISCOUNT_DESC As String, _
		strVEHICLE_SWAP As String, _
		decVEHICLE_AMOUNT As Decimal, _
		shtUSER_CODE As Int16, _
		decGST_FREE_AMT As Decimal, _
		decFUEL_AMOUNT As Decimal, _
		decFUEL_COST As Decimal, _
		decLITRES_SOLD As Decimal, _
		intIMPORT_ID As Integer, _
		strDECLARATION As String, _
		strHOLDEN_STATUS As String, _
		strCLAIM_TYPE As String, _
		strFAILURE_CODE As String, _
		strCAUSE_PART As String, _
		strPRIMARY_CODE As String, _
		intDELADD_REC As Integer, _
		shtCREDIT_PERIOD As Int16, _
		intOWNER_ID As Integer, _
		intVEHACCOUNT_ID As Integer, _
		strJOB_STATUS As String, _
		strPICKER As String, _
		decPICK_TIME As Decimal, _
		intGLDEBTOR_ID As Integer, _
		strRECON_STATUS As String, _
		intRECON_PRODDTL_ID As Integer, _
		strPRINTED As String, _
		decDROP_OFF_TIME As Decimal, _
		decPICK_UP_TIME As Decimal, _
		intPOSITION As Integer, _
		strBPAY_REFERENCE As String, _
		strEFT_REFERENCE As String, _
		dtPICK_UP_DATE As Date, _
		intVan_ID As Integer, _
		intLOY_ACCRUED_PTS As Integer, _
		intLOY_REDEEMED_PTS As Integer, _
		decLOY_REDEEMED_MNY As Decimal, _
		intEXT_SOURCE_ID As Integer, _
		decDISCOUNT_AMT As Decimal, _
		strEXT_SOURCE_TYPE As String, _
		intVEH_HOURS As Integer, _
		dtCREATED_TS As Date, _
		strDEL_COUNTRY As String, _
		strAUTH_NUM As String, _
		intSERVER_ID As Integer, _
		intSYNC_TOKEN As Integer?, _
		intSYNC_NEW_REC As Integer? _
		)
		' Every column in the SET list is overwritten, so callers must pass the row's current
		' value for any column they do not mean to change. The command runs inside stTransaction;
		' SqlClient requires a command's transaction to match one pending on its connection, so
		' pass Nothing only when none is open. The row count from ExecuteNonQuery is discarded, so
		' a RECNUM that matches no row completes without error.
		Dim strSql As String
		
		' Every failure in building, binding or executing the statement ends in the catch blocks
		' below, so callers see one exception type whatever step failed.
		Try
			'Build sql
			strSql = "UPDATE [TRANSH] " & _
				"SET [ID] = @ID, " & _
					"[ACCOUNT_ID] = @ACCOUNT_ID, " & _
					"[SALESMAN_ID] = @SALESMAN_ID, " & _
					"[COMPANY_ID] = @COMPANY_ID, " & _
					"[BRANCH_ID] = @BRANCH_ID, " & _
					"[BANK_ID] = @BANK_ID, " & _
					"[PAYEE_ID] = @PAYEE_ID, " & _
					"[MESSAGES_ID] = @MESSAGES_ID, " & _
					"[VEHICLES_ID] = @VEHICLES_ID, " & _
					"[REF1] = @REF1, " & _
					"[REF2] = @REF2, " & _
					"[LINE_COUNT] = @LINE_COUNT, " & _
					"[INVOICE_TYPE] = @INVOICE_TYPE, " & _
					"[INVOICE_STATUS] = @INVOICE_STATUS, " & _
					"[HOURS_STATUS] = @HOURS_STATUS, " & _
					"[ENT_DATE] = @ENT_DATE, " & _
					"[POST_DATE] = @POST_DATE, " & _
					"[REF_DATE] = @REF_DATE, " & _
					"[YEAR] = @YEAR, " & _
					"[PERIOD] = @PERIOD, " & _
					"[DESC] = @DESC, " & _
					"[DESC2] = @DESC2, " & _
					"[AMOUNT] = @AMOUNT, " & _
					"[BALANCE] = @BALANCE, " & _
					"[CR_INV_BALANCE] = @CR_INV_BALANCE, " & _
					"[INTERNAL_AMOUNT] = @INTERNAL_AMOUNT, " & _
					"[WARRANTY_AMOUNT] = @WARRANTY_AMOUNT, " & _
					"[COST] = @COST, " & _
					"[INTERNAL_COST] = @INTERNAL_COST, " & _
					"[WARRANTY_COST] = @WARRANTY_COST, " & _
					"[TAX_COST] = @TAX_COST, " & _
					"[SUBTOTAL] = @SUBTOTAL, " & _
					"[FREIGHT] = @FREIGHT, " & _
					"[SALES_TAX] = @SALES_TAX, " & _
					"[ROUNDING] = @ROUNDING, " & _
					"[TAX_DIFFERENCE] = @TAX_DIFFERENCE, " & _
					"[COST_DIFFERENCE] = @COST_DIFFERENCE, " & _
					"[SETT_DISCOUNT] = @SETT_DISCOUNT, " & _
					"[LAYBY_AMOUNT] = @LAYBY_AMOUNT, " & _
					"[PARTS_AMOUNT] = @PARTS_AMOUNT, " & _
					"[PARTS_COST] = @PARTS_COST, " & _
					"[SERVICE_AMOUNT] = @SERVICE_AMOUNT, " & _
					"[SERVICE_COST] = @SERVICE_COST, " & _
					"[JOB_AMOUNT] = @JOB_AMOUNT, " & _
					"[JOB_COST] = @JOB_COST, " & _
					"[CONSUM_AMOUNT] = @CONSUM_AMOUNT, " & _
					"[CONSUM_COST] = @CONSUM_COST, " & _
					"[SUBLET_AMOUNT] = @SUBLET_AMOUNT, " & _
					"[SUBLET_COST] = @SUBLET_COST, " & _
					"[SOURCE] = @SOURCE, " & _
					"[TYPE] = @TYPE, " & _
					"[OUTSTANDING] = @OUTSTANDING, " & _
					"[TAX_NUMBER] = @TAX_NUMBER, " & _
					"[ORDER_NUMBER] = @ORDER_NUMBER, " & _
					"[HOURS_WORKED] = @HOURS_WORKED, " & _
					"[DESPATCH_BY] = @DESPATCH_BY, " & _
					"[DEL_NAME] = @DEL_NAME, " & _
					"[DEL_ADDRESS1] = @DEL_ADDRESS1, " & _
					"[DEL_ADDRESS2] = @DEL_ADDRESS2, " & _
					"[DEL_SUBURB] = @DEL_SUBURB, " & _
					"[DEL_STATE] = @DEL_STATE, " & _
					"[DEL_POSTCODE] = @DEL_POSTCODE, " & _
					"[FOLLOW_UP_DATE] = @FOLLOW_UP_DATE, " & _
					"[SPEEDO] = @SPEEDO, " & _
					"[PHONE] = @PHONE, " & _
					"[NOTES] = @NOTES, " & _
					"[FOLLOW_UP_NOTES] = @FOLLOW_UP_NOTES, " & _
					"[RO_NOTES] = @RO_NOTES, " & _
					"[PAYTYPES_ID] = @PAYTYPES_ID, " & _
					"[EFT] = @EFT, " & _
					"[EFT_STATUS] = @EFT_STATUS, " & _
					"[EFT_ALLOCATION] = @EFT_ALLOCATION, " & _
					"[EFT_CHEQUE_NAME] = @EFT_CHEQUE_NAME, " & _
					"[EFT_ACCOUNT] = @EFT_ACCOUNT, " & _
					"[EFT_BANK_BSB] = @EFT_BANK_BSB, " & _
					"[DEPOSIT_AMOUNT] = @DEPOSIT_AMOUNT, " & _
					"[PRINT_LABELS] = @PRINT_LABELS, " & _
					"[FLOORPLAN_AMT] = @FLOORPLAN_AMT, " & _
					"[VEHICLE_DEBTOR] = @VEHICLE_DEBTOR, " & _
					"[PRINT_DISCOUNT] = @PRINT_DISCOUNT, " & _
					"[DISCOUNT_DESC] = @DISCOUNT_DESC, " & _
					"[VEHICLE_SWAP] = @VEHICLE_SWAP, " & _
					"[VEHICLE_AMOUNT] = @VEHICLE_AMOUNT, " & _
					"[USER_CODE] = @USER_CODE, " & _
					"[GST_FREE_AMT] = @GST_FREE_AMT, " & _
					"[FUEL_AMOUNT] = @FUEL_AMOUNT, " & _
					"[FUEL_COST] = @FUEL_COST, " & _
					"[LITRES_SOLD] = @LITRES_SOLD, " & _
					"[IMPORT_ID] = @IMPORT_ID, " & _
					"[DECLARATION] = @DECLARATION, " & _
					"[HOLDEN_STATUS] = @HOLDEN_STATUS, " & _
					"[CLAIM_TYPE] = @CLAIM_TYPE, " & _
					"[FAILURE_CODE] = @FAILURE_CODE, " & _
					"[CAUSE_PART] = @CAUSE_PART, " & _
					"[PRIMARY_CODE] = @PRIMARY_CODE, " & _
					"[DELADD_REC] = @DELADD_REC, " & _
					"[CREDIT_PERIOD] = @CREDIT_PERIOD, " & _
					"[OWNER_ID] = @OWNER_ID, " & _
					"[VEHACCOUNT_ID] = @VEHACCOUNT_ID, " & _
					"[JOB_STATUS] = @JOB_STATUS, " & _
					"[PICKER] = @PICKER, " & _
					"[PICK_TIME] = @PICK_TIME, " & _
					"[GLDEBTOR_ID] = @GLDEBTOR_ID, " & _
					"[RECON_STATUS] = @RECON_STATUS, " & _
					"[RECON_PRODDTL_ID] = @RECON_PRODDTL_ID, " & _
					"[PRINTED] = @PRINTED, " & _
					"[DROP_OFF_TIME] = @DROP_OFF_TIME, " & _
					"[PICK_UP_TIME] = @PICK_UP_TIME, " & _
					"[POSITION] = @POSITION, " & _
					"[BPAY_REFERENCE] = @BPAY_REFERENCE, " & _
					"[EFT_REFERENCE] = @EFT_REFERENCE, " & _
					"[PICK_UP_DATE] = @PICK_UP_DATE, " & _
					"[Van_ID] = @Van_ID, " & _
					"[LOY_ACCRUED_PTS] = @LOY_ACCRUED_PTS, " & _
					"[LOY_REDEEMED_PTS] = @LOY_REDEEMED_PTS, " & _
					"[LOY_REDEEMED_MNY] = @LOY_REDEEMED_MNY, " & _
					"[EXT_SOURCE_ID] = @EXT_SOURCE_ID, " & _
					"[DISCOUNT_AMT] = @DISCOUNT_AMT, " & _
					"[EXT_SOURCE_TYPE] = @EXT_SOURCE_TYPE, " & _
					"[VEH_HOURS] = @VEH_HOURS, " & _
					"[CREATED_TS] = @CREATED_TS, " & _
					"[DEL_COUNTRY] = @DEL_COUNTRY, " & _
					"[AUTH_NUM] = @AUTH_NUM, " & _
					"[SERVER_ID] = @SERVER_ID, " & _
					"[SYNC_TOKEN] = @SYNC_TOKEN, " & _
					"[SYNC_NEW_REC] = @SYNC_NEW_REC " & _
				"WHERE [RECNUM] = @RECNUM"
			
			'Create command
			Using scmUpdate As New SqlCommand(strSql, scConnection, stTransaction)
				'Add parameters
				scmUpdate.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				' Parameters are matched to the SQL text by name, so the order of these Add calls
				' does not matter, but every @name in the text needs exactly one Add here or SQL
				' Server rejects the batch for an undeclared variable. Adding a column therefore
				' takes three matching edits: the argument list, the SET clause and an Add line.
				' @RECNUM appears only in the WHERE clause, so the key itself is never rewritten.
				scmUpdate.Parameters.Add("@ID", SqlDbType.Int).Value = intID
				scmUpdate.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
				scmUpdate.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
				scmUpdate.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
				scmUpdate.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
				scmUpdate.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
				scmUpdate.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
				scmUpdate.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
				scmUpdate.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
				' No Size is given for the VarChar and Char parameters, so SqlClient sizes each
				' from the length of the string supplied; a value longer than its column makes SQL
				' Server raise a truncation error instead of storing a shortened value.
				scmUpdate.Parameters.Add("@REF1", SqlDbType.VarChar).Value = strREF1
				scmUpdate.Parameters.Add("@REF2", SqlDbType.VarChar).Value = strREF2
				' Int16 arguments map directly to SmallInt, so any value from -32768 to 32767
				' binds without conversion.
				scmUpdate.Parameters.Add("@LINE_COUNT", SqlDbType.SmallInt).Value = shtLINE_COUNT
				scmUpdate.Parameters.Add("@INVOICE_TYPE", SqlDbType.Char).Value = strINVOICE_TYPE
				scmUpdate.Parameters.Add("@INVOICE_STATUS", SqlDbType.SmallInt).Value = shtINVOICE_STATUS
				scmUpdate.Parameters.Add("@HOURS_STATUS", SqlDbType.SmallInt).Value = shtHOURS_STATUS
				' SqlDbType.DateTime accepts only dates from 1 January 1753 onward, so an unset
				' Date (year 1) fails when the command runs and surfaces through the general catch
				' below as an ApplicationException.
				scmUpdate.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
				scmUpdate.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
				scmUpdate.Parameters.Add("@REF_DATE", SqlDbType.DateTime).Value = dtREF_DATE
				scmUpdate.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
				scmUpdate.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
				' DESC is the one string column here that turns Nothing into a database NULL. The
				' other string parameters are bound exactly as passed, with no conversion of
				' Nothing to DBNull.
				If strDESC Is Nothing Then
					scmUpdate.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
				Else
					scmUpdate.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
				End If
				' DESC2 is bound as fixed-length Char, while DESC above is VarChar, so the two
				' description columns are typed differently at the parameter level.
				scmUpdate.Parameters.Add("@DESC2", SqlDbType.Char).Value = strDESC2
				' No Precision or Scale is set on the Decimal parameters, so SqlClient infers them
				' from each value; SQL Server then converts the value to the column's own type,
				' raising an overflow error if it has more integer digits than the column allows.
				scmUpdate.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
				scmUpdate.Parameters.Add("@BALANCE", SqlDbType.Decimal).Value = decBALANCE
				scmUpdate.Parameters.Add("@CR_INV_BALANCE", SqlDbType.Decimal).Value = decCR_INV_BALANCE
				scmUpdate.Parameters.Add("@INTERNAL_AMOUNT", SqlDbType.Decimal).Value = decINTERNAL_AMOUNT
				scmUpdate.Parameters.Add("@WARRANTY_AMOUNT", SqlDbType.Decimal).Value = decWARRANTY_AMOUNT
				scmUpdate.Parameters.Add("@COST", SqlDbType.Decimal).Value = decCOST
				scmUpdate.Parameters.Add("@INTERNAL_COST", SqlDbType.Decimal).Value = decINTERNAL_COST
				scmUpdate.Parameters.Add("@WARRANTY_COST", SqlDbType.Decimal).Value = decWARRANTY_COST
				scmUpdate.Parameters.Add("@TAX_COST", SqlDbType.Decimal).Value = decTAX_COST
				scmUpdate.Parameters.Add("@SUBTOTAL", SqlDbType.Decimal).Value = decSUBTOTAL
				scmUpdate.Parameters.Add("@FREIGHT", SqlDbType.Decimal).Value = decFREIGHT
				scmUpdate.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
				scmUpdate.Parameters.Add("@ROUNDING", SqlDbType.Decimal).Value = decROUNDING
				scmUpdate.Parameters.Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
				scmUpdate.Parameters.Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
				scmUpdate.Parameters.Add("@SETT_DISCOUNT", SqlDbType.Decimal).Value = decSETT_DISCOUNT
				scmUpdate.Parameters.Add("@LAYBY_AMOUNT", SqlDbType.Decimal).Value = decLAYBY_AMOUNT
				scmUpdate.Parameters.Add("@PARTS_AMOUNT", SqlDbType.Decimal).Value = decPARTS_AMOUNT
				scmUpdate.Parameters.Add("@PARTS_COST", SqlDbType.Decimal).Value = decPARTS_COST
				scmUpdate.Parameters.Add("@SERVICE_AMOUNT", SqlDbType.Decimal).Value = decSERVICE_AMOUNT
				scmUpdate.Parameters.Add("@SERVICE_COST", SqlDbType.Decimal).Value = decSERVICE_COST
				scmUpdate.Parameters.Add("@JOB_AMOUNT", SqlDbType.Decimal).Value = decJOB_AMOUNT
				scmUpdate.Parameters.Add("@JOB_COST", SqlDbType.Decimal).Value = decJOB_COST
				scmUpdate.Parameters.Add("@CONSUM_AMOUNT", SqlDbType.Decimal).Value = decCONSUM_AMOUNT
				scmUpdate.Parameters.Add("@CONSUM_COST", SqlDbType.Decimal).Value = decCONSUM_COST
				scmUpdate.Parameters.Add("@SUBLET_AMOUNT", SqlDbType.Decimal).Value = decSUBLET_AMOUNT
				scmUpdate.Parameters.Add("@SUBLET_COST", SqlDbType.Decimal).Value = decSUBLET_COST
				scmUpdate.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
				scmUpdate.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
				scmUpdate.Parameters.Add("@OUTSTANDING", SqlDbType.Char).Value = strOUTSTANDING
				scmUpdate.Parameters.Add("@TAX_NUMBER", SqlDbType.VarChar).Value = strTAX_NUMBER
				scmUpdate.Parameters.Add("@ORDER_NUMBER", SqlDbType.VarChar).Value = strORDER_NUMBER
				scmUpdate.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
				scmUpdate.Parameters.Add("@DESPATCH_BY", SqlDbType.VarChar).Value = strDESPATCH_BY
				scmUpdate.Parameters.Add("@DEL_NAME", SqlDbType.VarChar).Value = strDEL_NAME
				scmUpdate.Parameters.Add("@DEL_ADDRESS1", SqlDbType.VarChar).Value = strDEL_ADDRESS1
				scmUpdate.Parameters.Add("@DEL_ADDRESS2", SqlDbType.VarChar).Value = strDEL_ADDRESS2
				scmUpdate.Parameters.Add("@DEL_SUBURB", SqlDbType.VarChar).Value = strDEL_SUBURB
				scmUpdate.Parameters.Add("@DEL_STATE", SqlDbType.VarChar).Value = strDEL_STATE
				scmUpdate.Parameters.Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = strDEL_POSTCODE
				scmUpdate.Parameters.Add("@FOLLOW_UP_DATE", SqlDbType.DateTime).Value = dtFOLLOW_UP_DATE
				scmUpdate.Parameters.Add("@SPEEDO", SqlDbType.VarChar).Value = strSPEEDO
				scmUpdate.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
				scmUpdate.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
				scmUpdate.Parameters.Add("@FOLLOW_UP_NOTES", SqlDbType.VarChar).Value = strFOLLOW_UP_NOTES
				scmUpdate.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
				' The ID-type arguments are plain Integer, so each of these columns always
				' receives a number; none of them can be written as NULL through this overload.
				scmUpdate.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
				scmUpdate.Parameters.Add("@EFT", SqlDbType.Char).Value = strEFT
				scmUpdate.Parameters.Add("@EFT_STATUS", SqlDbType.SmallInt).Value = shtEFT_STATUS
				scmUpdate.Parameters.Add("@EFT_ALLOCATION", SqlDbType.SmallInt).Value = shtEFT_ALLOCATION
				scmUpdate.Parameters.Add("@EFT_CHEQUE_NAME", SqlDbType.VarChar).Value = strEFT_CHEQUE_NAME
				scmUpdate.Parameters.Add("@EFT_ACCOUNT", SqlDbType.VarChar).Value = strEFT_ACCOUNT
				scmUpdate.Parameters.Add("@EFT_BANK_BSB", SqlDbType.VarChar).Value = strEFT_BANK_BSB
				scmUpdate.Parameters.Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
				scmUpdate.Parameters.Add("@PRINT_LABELS", SqlDbType.Char).Value = strPRINT_LABELS
				scmUpdate.Parameters.Add("@FLOORPLAN_AMT", SqlDbType.Decimal).Value = decFLOORPLAN_AMT
				scmUpdate.Parameters.Add("@VEHICLE_DEBTOR", SqlDbType.Char).Value = strVEHICLE_DEBTOR
				scmUpdate.Parameters.Add("@PRINT_DISCOUNT", SqlDbType.Char).Value = strPRINT_DISCOUNT
				scmUpdate.Parameters.Add("@DISCOUNT_DESC", SqlDbType.VarChar).Value = strDISCOUNT_DESC
				scmUpdate.Parameters.Add("@VEHICLE_SWAP", SqlDbType.Char).Value = strVEHICLE_SWAP
				scmUpdate.Parameters.Add("@VEHICLE_AMOUNT", SqlDbType.Decimal).Value = decVEHICLE_AMOUNT
				scmUpdate.Parameters.Add("@USER_CODE", SqlDbType.SmallInt).Value = shtUSER_CODE
				scmUpdate.Parameters.Add("@GST_FREE_AMT", SqlDbType.Decimal).Value = decGST_FREE_AMT
				scmUpdate.Parameters.Add("@FUEL_AMOUNT", SqlDbType.Decimal).Value = decFUEL_AMOUNT
				scmUpdate.Parameters.Add("@FUEL_COST", SqlDbType.Decimal).Value = decFUEL_COST
				scmUpdate.Parameters.Add("@LITRES_SOLD", SqlDbType.Decimal).Value = decLITRES_SOLD
				scmUpdate.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
				scmUpdate.Parameters.Add("@DECLARATION", SqlDbType.Char).Value = strDECLARATION
				scmUpdate.Parameters.Add("@HOLDEN_STATUS", SqlDbType.Char).Value = strHOLDEN_STATUS
				scmUpdate.Parameters.Add("@CLAIM_TYPE", SqlDbType.VarChar).Value = strCLAIM_TYPE
				scmUpdate.Parameters.Add("@FAILURE_CODE", SqlDbType.VarChar).Value = strFAILURE_CODE
				scmUpdate.Parameters.Add("@CAUSE_PART", SqlDbType.VarChar).Value = strCAUSE_PART
				scmUpdate.Parameters.Add("@PRIMARY_CODE", SqlDbType.Char).Value = strPRIMARY_CODE
				scmUpdate.Parameters.Add("@DELADD_REC", SqlDbType.Int).Value = intDELADD_REC
				scmUpdate.Parameters.Add("@CREDIT_PERIOD", SqlDbType.SmallInt).Value = shtCREDIT_PERIOD
				scmUpdate.Parameters.Add("@OWNER_ID", SqlDbType.Int).Value = intOWNER_ID
				scmUpdate.Parameters.Add("@VEHACCOUNT_ID", SqlDbType.Int).Value = intVEHACCOUNT_ID
				scmUpdate.Parameters.Add("@JOB_STATUS", SqlDbType.Char).Value = strJOB_STATUS
				scmUpdate.Parameters.Add("@PICKER", SqlDbType.Char).Value = strPICKER
				scmUpdate.Parameters.Add("@PICK_TIME", SqlDbType.Decimal).Value = decPICK_TIME
				scmUpdate.Parameters.Add("@GLDEBTOR_ID", SqlDbType.Int).Value = intGLDEBTOR_ID
				scmUpdate.Parameters.Add("@RECON_STATUS", SqlDbType.Char).Value = strRECON_STATUS
				scmUpdate.Parameters.Add("@RECON_PRODDTL_ID", SqlDbType.Int).Value = intRECON_PRODDTL_ID
				scmUpdate.Parameters.Add("@PRINTED", SqlDbType.Char).Value = strPRINTED
				scmUpdate.Parameters.Add("@DROP_OFF_TIME", SqlDbType.Decimal).Value = decDROP_OFF_TIME
				scmUpdate.Parameters.Add("@PICK_UP_TIME", SqlDbType.Decimal).Value = decPICK_UP_TIME
				scmUpdate.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
				scmUpdate.Parameters.Add("@BPAY_REFERENCE", SqlDbType.Char).Value = strBPAY_REFERENCE
				scmUpdate.Parameters.Add("@EFT_REFERENCE", SqlDbType.Char).Value = strEFT_REFERENCE
				scmUpdate.Parameters.Add("@PICK_UP_DATE", SqlDbType.DateTime).Value = dtPICK_UP_DATE
				' The parameter name keeps the mixed case of the Van_ID column and must match the
				' @Van_ID placeholder in the SQL text.
				scmUpdate.Parameters.Add("@Van_ID", SqlDbType.Int).Value = intVan_ID
				scmUpdate.Parameters.Add("@LOY_ACCRUED_PTS", SqlDbType.Int).Value = intLOY_ACCRUED_PTS
				scmUpdate.Parameters.Add("@LOY_REDEEMED_PTS", SqlDbType.Int).Value = intLOY_REDEEMED_PTS
				scmUpdate.Parameters.Add("@LOY_REDEEMED_MNY", SqlDbType.Decimal).Value = decLOY_REDEEMED_MNY
				scmUpdate.Parameters.Add("@EXT_SOURCE_ID", SqlDbType.Int).Value = intEXT_SOURCE_ID
				scmUpdate.Parameters.Add("@DISCOUNT_AMT", SqlDbType.Decimal).Value = decDISCOUNT_AMT
				scmUpdate.Parameters.Add("@EXT_SOURCE_TYPE", SqlDbType.Char).Value = strEXT_SOURCE_TYPE
				scmUpdate.Parameters.Add("@VEH_HOURS", SqlDbType.Int).Value = intVEH_HOURS
				scmUpdate.Parameters.Add("@CREATED_TS", SqlDbType.DateTime).Value = dtCREATED_TS
				scmUpdate.Parameters.Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = strDEL_COUNTRY
				scmUpdate.Parameters.Add("@AUTH_NUM", SqlDbType.VarChar).Value = strAUTH_NUM
				scmUpdate.Parameters.Add("@SERVER_ID", SqlDbType.Int).Value = intSERVER_ID
				' SYNC_TOKEN and SYNC_NEW_REC are the only Integer arguments declared nullable, so
				' these two columns can be cleared by passing Nothing, which is sent as DBNull.
				If Not intSYNC_TOKEN.HasValue Then
					scmUpdate.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
				Else
					' Assigning a nullable that holds a value stores the underlying Integer, so,
					' for example, a token of 42 is sent as the int 42.
					scmUpdate.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
				End If
				' Same rule as SYNC_TOKEN: no value writes NULL, and any Integer is written as
				' given.
				If Not intSYNC_NEW_REC.HasValue Then
					scmUpdate.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
				Else
					scmUpdate.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
				End If
				
				'Execute query
				scmUpdate.ExecuteNonQuery
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			'Do not log
			Throw
		Catch ex As Exception
			' The wrapped message starts with the method and table name and appends the inner
			' message, and the original exception stays available as InnerException for callers
			' that need the SqlException details such as its error number.
			Throw New ApplicationException("clsDbTRANSH.Update: Error updating record in table ""TRANSH"": " & ex.Message, ex)
		End Try
	End Sub
	
	''' <summary>
	''' Update record in table "TRANSH". Recordset can incorporate all in parameters.
	''' </summary>
	Friend Shared Sub Update(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams As SqlParameter())
		' Builds the SET list from the parameters supplied, so only the named columns change. Each
		' parameter name, minus its leading '@', must be an existing TRANSH column, because the
		' name is written into the SQL text as given. For example, "@AMOUNT", "@BALANCE" and
		' "@RECNUM" produce "UPDATE [TRANSH] SET [AMOUNT] = @AMOUNT, [BALANCE] = @BALANCE WHERE
		' [RECNUM] = @RECNUM".
		Dim strSql As String
		' Holds one "[column] = @column" fragment per non-key parameter, in the order the
		' parameters were passed; the fragments are later joined with ", " into the SET list.
		Dim lstFields As New List(Of String)
		
		' Validation errors raised while building the SQL are caught by the same handlers as
		' database errors, so they also come back wrapped.
		Try
			'Build SQL
			For Each spThis As SqlParameter In aspParams
				' Names are checked before any SQL is built or sent, so one bad name stops the
				' whole update. Because the exception is thrown inside the Try, the general catch
				' wraps it again: a parameter named AMOUNT yields "clsDbTRANSH.Update: Error
				' updating record in table "TRANSH": Parameter name missing leading '@'.
				' Parameter: AMOUNT".
				If Not spThis.ParameterName.StartsWith("@") Then
					' Raised as ApplicationException so the message names the offending parameter
					' before the outer wrapper adds its prefix.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If
				' The comparison with "@RECNUM" is case-sensitive under the default binary string
				' comparison, so only that exact spelling is kept out of the SET list; "@recnum"
				' would be written as "[recnum] = @recnum". The key parameter is still added to
				' the command by AddRange, so it must be among the parameters or the WHERE clause
				' refers to an undeclared variable.
				If spThis.ParameterName <> "@RECNUM" Then lstFields.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)
			Next
			' With no parameters the SET list is empty, and SQL Server fails it as a syntax
			' error. The parameter objects are added to this command's collection as they are. A
			' SqlParameter that already belongs to another SqlParameterCollection, including one
			' from an earlier call, throws ArgumentException, so callers need new SqlParameter
			' instances for each call.
			strSql = "UPDATE [TRANSH] " & _
				"SET " & String.Join(", ", lstFields.ToArray) & " WHERE [RECNUM] = @RECNUM"
			
			'Create command
			Using scmUpdate As New SqlCommand(strSql, scConnection, stTransaction)
				'Add parameters
				scmUpdate.Parameters.AddRange(aspParams)
				
				'Execute query
				scmUpdate.ExecuteNonQuery
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			'Do not log
			Throw
		Catch ex As Exception
			' Uses the same message prefix as the fixed-argument overload, so the text alone does
			' not show which overload failed; the InnerException holds the underlying cause.
			Throw New ApplicationException("clsDbTRANSH.Update: Error updating record in table ""TRANSH"": " & ex.Message, ex)
		End Try
	End Sub
	
#End Region
	
End Class
