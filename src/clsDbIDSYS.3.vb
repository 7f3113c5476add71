' Inserts one row into the IDSYS table, filling RECNUM and 97 other integer columns from the 98
' Int32 arguments of a single shared method. The method opens nothing and commits nothing. It runs
' on the connection and transaction the caller passes in, so the caller must open the connection
' first and decide afterwards whether to commit or roll back. Data flows one way: each argument is
' bound to a typed parameter, the statement is executed once, and nothing is returned. Any failure
' comes back to the caller as an ApplicationException that wraps the original error. A
' ThreadAbortException is the one exception that passes through unwrapped.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbIDSYS

	'------------------------------------------------------------------------------
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction,ByVal intRECNUM As Int32,ByVal intPRODUCT_ID As Int32,ByVal intPROMOH_ID As Int32,ByVal intPRODGRP_ID As Int32,ByVal intPAYTYPES_ID As Int32,ByVal intSALESMAN_ID As Int32,ByVal intSHIFTH_ID As Int32,ByVal intTILL_ID As Int32,ByVal intDEPOSITS_ID As Int32,ByVal intECMAKE_ID As Int32,ByVal intECMODEL_ID As Int32,ByVal intECGROUP_ID As Int32,ByVal intECITEM_ID As Int32,ByVal intORDERH_ID As Int32,ByVal intORDERL_ID As Int32,ByVal intTAXTYPE_ID As Int32,ByVal intCOMPANY_ID As Int32,ByVal intBRANCH_ID As Int32,ByVal intACCOUNT_ID As Int32,ByVal intCONTACT_ID As Int32,ByVal intMATRIXH_ID As Int32,ByVal intMATRIXI_ID As Int32,ByVal intACMATRIX_ID As Int32,ByVal intGLCHART_ID As Int32,ByVal intGLTRAN_ID As Int32,ByVal intSTDJNLG_ID As Int32,ByVal intSTDJNLH_ID As Int32,ByVal intSTDJNL_ID As Int32,ByVal intTRANSB_ID As Int32,ByVal intTRANSH_ID As Int32,ByVal intTRANSL_ID As Int32,ByVal intJOURNALH_ID As Int32,ByVal intJOURNAL_ID As Int32,ByVal intGLGROUP_ID As Int32,ByVal intDEPT_ID As Int32,ByVal intFRANCHIS_ID As Int32,ByVal intBANK_ID As Int32,ByVal intBANK_FEE_ID As Int32,ByVal intBANRECH_ID As Int32,ByVal intBANKRECL_ID As Int32,ByVal intVEHICLE_ID As Int32,ByVal intPLGROUP_ID As Int32,ByVal intCHQ_DEP_ID As Int32,ByVal intACGROUP_ID As Int32,ByVal intACAREA_ID As Int32,ByVal intCOURIER_ID As Int32,ByVal intMESSAGES_ID As Int32,ByVal intBANK_DEP_ID As Int32,ByVal intBANKRECO_ID As Int32,ByVal intPAYEE_ID As Int32,ByVal intSALETYPE_ID As Int32,ByVal intMECHANIC_ID As Int32,ByVal intKIT_ID As Int32,ByVal intSHOCK_ID As Int32,ByVal intVEHGROUP_ID As Int32,ByVal intGSTTRANS_ID As Int32,ByVal intFORMS_ID As Int32,ByVal intVHQUOTE_ID As Int32,ByVal intVHQUOTEL_ID As Int32,ByVal intIMPORT_ID As Int32,ByVal intORDERNUM_ID As Int32,ByVal intFACTORY_ID As Int32,ByVal intACSEARCH_ID As Int32,ByVal intHOLDENVIN_ID As Int32,ByVal intVEHSHEDH_ID As Int32,ByVal intVEHSHEDL_ID As Int32,ByVal intPRODDTL_ID As Int32,ByVal intCRYSTAL_ID As Int32,ByVal intVEHDATES_ID As Int32,ByVal intcodes_id As Int32,ByVal intBRANCHH_ID As Int32,ByVal intBRANCHL_ID As Int32,ByVal intWRECKH_ID As Int32,ByVal intWRECKL_ID As Int32,ByVal intWRECKTRH_ID As Int32,ByVal intWRECKTRL_ID As Int32,ByVal intGLDISSEC_ID As Int32,ByVal intPROSPECT_ID As Int32,ByVal intPROSCALL_ID As Int32,ByVal intPAYNAME_ID As Int32,ByVal intPAYDEDUC_ID As Int32,ByVal intPAYSUPER_ID As Int32,ByVal intPAYENT_ID As Int32,ByVal intPAYWAGES_ID As Int32,ByVal intPAYSUPSE_ID As Int32,ByVal intPAYROLLH_ID As Int32,ByVal intPAYROLLL_ID As Int32,ByVal intPAYROLLI_ID As Int32,ByVal intWARRANTH_ID As Int32,ByVal intSUPPORT_ID As Int32,ByVal intSUPPEVNT_ID As Int32,ByVal intSUPSOLN_ID As Int32,ByVal intPAYWORK_ID As Int32,ByVal intPAYHOUR_ID As Int32,ByVal intPAYAUTHH_ID As Int32,ByVal intPAYAUTHL_ID As Int32,ByVal intPRODCAT_ID As Int32,ByVal intVML_ID As Int32)
		
		' The Try covers building the command, adding the parameters and executing it. A failure
		' at any of these steps reaches one of the two Catch clauses below, never the caller
		' directly.
		Try

			' The column list and the VALUES list line up by position: the first column gets the
			' first placeholder, and so on for all 98. Parameters, by contrast, are bound to
			' placeholders by name, so the order of the Add calls below does not matter, but every
			' placeholder here needs a matching Add. Adding a column takes four edits: the Sub
			' signature, the column list, the VALUES list and a new Add line. If a placeholder has
			' no Add, SQL Server rejects the statement as an undeclared variable, and that error
			' surfaces through the general Catch.
			Const COMMAND_ As String = "INSERT INTO [IDSYS] ([RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID]) VALUES (@RECNUM, @PRODUCT_ID, @PROMOH_ID, @PRODGRP_ID, @PAYTYPES_ID, @SALESMAN_ID, @SHIFTH_ID, @TILL_ID, @DEPOSITS_ID, @ECMAKE_ID, @ECMODEL_ID, @ECGROUP_ID, @ECITEM_ID, @ORDERH_ID, @ORDERL_ID, @TAXTYPE_ID, @COMPANY_ID, @BRANCH_ID, @ACCOUNT_ID, @CONTACT_ID, @MATRIXH_ID, @MATRIXI_ID, @ACMATRIX_ID, @GLCHART_ID, @GLTRAN_ID, @STDJNLG_ID, @STDJNLH_ID, @STDJNL_ID, @TRANSB_ID, @TRANSH_ID, @TRANSL_ID, @JOURNALH_ID, @JOURNAL_ID, @GLGROUP_ID, @DEPT_ID, @FRANCHIS_ID, @BANK_ID, @BANK_FEE_ID, @BANRECH_ID, @BANKRECL_ID, @VEHICLE_ID, @PLGROUP_ID, @CHQ_DEP_ID, @ACGROUP_ID, @ACAREA_ID, @COURIER_ID, @MESSAGES_ID, @BANK_DEP_ID, @BANKRECO_ID, @PAYEE_ID, @SALETYPE_ID, @MECHANIC_ID, @KIT_ID, @SHOCK_ID, @VEHGROUP_ID, @GSTTRANS_ID, @FORMS_ID, @VHQUOTE_ID, @VHQUOTEL_ID, @IMPORT_ID, @ORDERNUM_ID, @FACTORY_ID, @ACSEARCH_ID, @HOLDENVIN_ID, @VEHSHEDH_ID, @VEHSHEDL_ID, @PRODDTL_ID, @CRYSTAL_ID, @VEHDATES_ID, @codes_id, @BRANCHH_ID, @BRANCHL_ID, @WRECKH_ID, @WRECKL_ID, @WRECKTRH_ID, @WRECKTRL_ID, @GLDISSEC_ID, @PROSPECT_ID, @PROSCALL_ID, @PAYNAME_ID, @PAYDEDUC_ID, @PAYSUPER_ID, @PAYENT_ID, @PAYWAGES_ID, @PAYSUPSE_ID, @PAYROLLH_ID, @PAYROLLL_ID, @PAYROLLI_ID, @WARRANTH_ID, @SUPPORT_ID, @SUPPEVNT_ID, @SUPSOLN_ID, @PAYWORK_ID, @PAYHOUR_ID, @PAYAUTHH_ID, @PAYAUTHL_ID, @PRODCAT_ID, @VML_ID)"
			' Binding the caller's transaction is required. When the connection has a pending
			' local transaction, SqlClient refuses to execute a command whose Transaction does not
			' match it. The Using block disposes only the command; the connection and transaction
			' stay open and remain the caller's to manage.
			Using cmdToExecute As SqlCommand = New SqlCommand(COMMAND_, scConnection, stTransaction)
				' Every parameter is declared as SqlDbType.Int, and every argument is a
				' non-nullable Int32, so this method cannot write NULL to any column. An argument
				' of 0 is stored as the number 0. RECNUM is taken from the caller like every other
				' column; the shown code does not generate it.
				cmdToExecute.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				' The remaining Add lines repeat the same pattern, one per placeholder. Each name
				' must match its placeholder in COMMAND_ character for character, including the
				' underscore positions.
				cmdToExecute.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
				cmdToExecute.Parameters.Add("@PROMOH_ID", SqlDbType.Int).Value = intPROMOH_ID
				cmdToExecute.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
				cmdToExecute.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
				cmdToExecute.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
				cmdToExecute.Parameters.Add("@SHIFTH_ID", SqlDbType.Int).Value = intSHIFTH_ID
				cmdToExecute.Parameters.Add("@TILL_ID", SqlDbType.Int).Value = intTILL_ID
				cmdToExecute.Parameters.Add("@DEPOSITS_ID", SqlDbType.Int).Value = intDEPOSITS_ID
				cmdToExecute.Parameters.Add("@ECMAKE_ID", SqlDbType.Int).Value = intECMAKE_ID
				cmdToExecute.Parameters.Add("@ECMODEL_ID", SqlDbType.Int).Value = intECMODEL_ID
				cmdToExecute.Parameters.Add("@ECGROUP_ID", SqlDbType.Int).Value = intECGROUP_ID
				cmdToExecute.Parameters.Add("@ECITEM_ID", SqlDbType.Int).Value = intECITEM_ID
				cmdToExecute.Parameters.Add("@ORDERH_ID", SqlDbType.Int).Value = intORDERH_ID
				cmdToExecute.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
				cmdToExecute.Parameters.Add("@TAXTYPE_ID", SqlDbType.Int).Value = intTAXTYPE_ID
				cmdToExecute.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
				cmdToExecute.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
				cmdToExecute.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
				cmdToExecute.Parameters.Add("@CONTACT_ID", SqlDbType.Int).Value = intCONTACT_ID
				cmdToExecute.Parameters.Add("@MATRIXH_ID", SqlDbType.Int).Value = intMATRIXH_ID
				cmdToExecute.Parameters.Add("@MATRIXI_ID", SqlDbType.Int).Value = intMATRIXI_ID
				cmdToExecute.Parameters.Add("@ACMATRIX_ID", SqlDbType.Int).Value = intACMATRIX_ID
				cmdToExecute.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
				cmdToExecute.Parameters.Add("@GLTRAN_ID", SqlDbType.Int).Value = intGLTRAN_ID
				cmdToExecute.Parameters.Add("@STDJNLG_ID", SqlDbType.Int).Value = intSTDJNLG_ID
				cmdToExecute.Parameters.Add("@STDJNLH_ID", SqlDbType.Int).Value = intSTDJNLH_ID
				cmdToExecute.Parameters.Add("@STDJNL_ID", SqlDbType.Int).Value = intSTDJNL_ID
				cmdToExecute.Parameters.Add("@TRANSB_ID", SqlDbType.Int).Value = intTRANSB_ID
				cmdToExecute.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
				cmdToExecute.Parameters.Add("@TRANSL_ID", SqlDbType.Int).Value = intTRANSL_ID
				cmdToExecute.Parameters.Add("@JOURNALH_ID", SqlDbType.Int).Value = intJOURNALH_ID
				cmdToExecute.Parameters.Add("@JOURNAL_ID", SqlDbType.Int).Value = intJOURNAL_ID
				cmdToExecute.Parameters.Add("@GLGROUP_ID", SqlDbType.Int).Value = intGLGROUP_ID
				cmdToExecute.Parameters.Add("@DEPT_ID", SqlDbType.Int).Value = intDEPT_ID
				cmdToExecute.Parameters.Add("@FRANCHIS_ID", SqlDbType.Int).Value = intFRANCHIS_ID
				cmdToExecute.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
				cmdToExecute.Parameters.Add("@BANK_FEE_ID", SqlDbType.Int).Value = intBANK_FEE_ID
				' The spelling BANRECH_ID is used identically in the column list, the placeholder
				' and here. Any rename must change all three together.
				cmdToExecute.Parameters.Add("@BANRECH_ID", SqlDbType.Int).Value = intBANRECH_ID
				cmdToExecute.Parameters.Add("@BANKRECL_ID", SqlDbType.Int).Value = intBANKRECL_ID
				cmdToExecute.Parameters.Add("@VEHICLE_ID", SqlDbType.Int).Value = intVEHICLE_ID
				cmdToExecute.Parameters.Add("@PLGROUP_ID", SqlDbType.Int).Value = intPLGROUP_ID
				cmdToExecute.Parameters.Add("@CHQ_DEP_ID", SqlDbType.Int).Value = intCHQ_DEP_ID
				cmdToExecute.Parameters.Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID
				cmdToExecute.Parameters.Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
				cmdToExecute.Parameters.Add("@COURIER_ID", SqlDbType.Int).Value = intCOURIER_ID
				cmdToExecute.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
				cmdToExecute.Parameters.Add("@BANK_DEP_ID", SqlDbType.Int).Value = intBANK_DEP_ID
				cmdToExecute.Parameters.Add("@BANKRECO_ID", SqlDbType.Int).Value = intBANKRECO_ID
				cmdToExecute.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
				cmdToExecute.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
				cmdToExecute.Parameters.Add("@MECHANIC_ID", SqlDbType.Int).Value = intMECHANIC_ID
				cmdToExecute.Parameters.Add("@KIT_ID", SqlDbType.Int).Value = intKIT_ID
				cmdToExecute.Parameters.Add("@SHOCK_ID", SqlDbType.Int).Value = intSHOCK_ID
				cmdToExecute.Parameters.Add("@VEHGROUP_ID", SqlDbType.Int).Value = intVEHGROUP_ID
				cmdToExecute.Parameters.Add("@GSTTRANS_ID", SqlDbType.Int).Value = intGSTTRANS_ID
				cmdToExecute.Parameters.Add("@FORMS_ID", SqlDbType.Int).Value = intFORMS_ID
				cmdToExecute.Parameters.Add("@VHQUOTE_ID", SqlDbType.Int).Value = intVHQUOTE_ID
				cmdToExecute.Parameters.Add("@VHQUOTEL_ID", SqlDbType.Int).Value = intVHQUOTEL_ID
				cmdToExecute.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
				cmdToExecute.Parameters.Add("@ORDERNUM_ID", SqlDbType.Int).Value = intORDERNUM_ID
				cmdToExecute.Parameters.Add("@FACTORY_ID", SqlDbType.Int).Value = intFACTORY_ID
				cmdToExecute.Parameters.Add("@ACSEARCH_ID", SqlDbType.Int).Value = intACSEARCH_ID
				cmdToExecute.Parameters.Add("@HOLDENVIN_ID", SqlDbType.Int).Value = intHOLDENVIN_ID
				cmdToExecute.Parameters.Add("@VEHSHEDH_ID", SqlDbType.Int).Value = intVEHSHEDH_ID
				cmdToExecute.Parameters.Add("@VEHSHEDL_ID", SqlDbType.Int).Value = intVEHSHEDL_ID
				cmdToExecute.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
				cmdToExecute.Parameters.Add("@CRYSTAL_ID", SqlDbType.Int).Value = intCRYSTAL_ID
				cmdToExecute.Parameters.Add("@VEHDATES_ID", SqlDbType.Int).Value = intVEHDATES_ID
				' codes_id is the only name written in lower case. It is spelled the same way in
				' the column list, the placeholder and here, and keeping one spelling in all three
				' places removes any dependence on how the server compares variable names.
				cmdToExecute.Parameters.Add("@codes_id", SqlDbType.Int).Value = intcodes_id
				cmdToExecute.Parameters.Add("@BRANCHH_ID", SqlDbType.Int).Value = intBRANCHH_ID
				cmdToExecute.Parameters.Add("@BRANCHL_ID", SqlDbType.Int).Value = intBRANCHL_ID
				cmdToExecute.Parameters.Add("@WRECKH_ID", SqlDbType.Int).Value = intWRECKH_ID
				cmdToExecute.Parameters.Add("@WRECKL_ID", SqlDbType.Int).Value = intWRECKL_ID
				cmdToExecute.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
				cmdToExecute.Parameters.Add("@WRECKTRL_ID", SqlDbType.Int).Value = intWRECKTRL_ID
				cmdToExecute.Parameters.Add("@GLDISSEC_ID", SqlDbType.Int).Value = intGLDISSEC_ID
				cmdToExecute.Parameters.Add("@PROSPECT_ID", SqlDbType.Int).Value = intPROSPECT_ID
				cmdToExecute.Parameters.Add("@PROSCALL_ID", SqlDbType.Int).Value = intPROSCALL_ID
				cmdToExecute.Parameters.Add("@PAYNAME_ID", SqlDbType.Int).Value = intPAYNAME_ID
				cmdToExecute.Parameters.Add("@PAYDEDUC_ID", SqlDbType.Int).Value = intPAYDEDUC_ID
				cmdToExecute.Parameters.Add("@PAYSUPER_ID", SqlDbType.Int).Value = intPAYSUPER_ID
				cmdToExecute.Parameters.Add("@PAYENT_ID", SqlDbType.Int).Value = intPAYENT_ID
				cmdToExecute.Parameters.Add("@PAYWAGES_ID", SqlDbType.Int).Value = intPAYWAGES_ID
				cmdToExecute.Parameters.Add("@PAYSUPSE_ID", SqlDbType.Int).Value = intPAYSUPSE_ID
				cmdToExecute.Parameters.Add("@PAYROLLH_ID", SqlDbType.Int).Value = intPAYROLLH_ID
				cmdToExecute.Parameters.Add("@PAYROLLL_ID", SqlDbType.Int).Value = intPAYROLLL_ID
				cmdToExecute.Parameters.Add("@PAYROLLI_ID", SqlDbType.Int).Value = intPAYROLLI_ID
				cmdToExecute.Parameters.Add("@WARRANTH_ID", SqlDbType.Int).Value = intWARRANTH_ID
				cmdToExecute.Parameters.Add("@SUPPORT_ID", SqlDbType.Int).Value = intSUPPORT_ID
				cmdToExecute.Parameters.Add("@SUPPEVNT_ID", SqlDbType.Int).Value = intSUPPEVNT_ID
				cmdToExecute.Parameters.Add("@SUPSOLN_ID", SqlDbType.Int).Value = intSUPSOLN_ID
				cmdToExecute.Parameters.Add("@PAYWORK_ID", SqlDbType.Int).Value = intPAYWORK_ID
				cmdToExecute.Parameters.Add("@PAYHOUR_ID", SqlDbType.Int).Value = intPAYHOUR_ID
				cmdToExecute.Parameters.Add("@PAYAUTHH_ID", SqlDbType.Int).Value = intPAYAUTHH_ID
				cmdToExecute.Parameters.Add("@PAYAUTHL_ID", SqlDbType.Int).Value = intPAYAUTHL_ID
				cmdToExecute.Parameters.Add("@PRODCAT_ID", SqlDbType.Int).Value = intPRODCAT_ID
				' VML_ID is the last column in both halves of COMMAND_. A new column can be
				' appended after it, as long as the column name and its placeholder are both added
				' at the end of their respective lists.
				cmdToExecute.Parameters.Add("@VML_ID", SqlDbType.Int).Value = intVML_ID
				' The statement is sent once, inside the caller's transaction. The returned row
				' count is discarded, so success means only that no exception was raised.
				' Server-side rejections, such as a duplicate key or a constraint failure, arrive
				' as a SqlException and are wrapped by the general Catch. Nothing is committed
				' here: after a successful call the row is visible to other sessions only once the
				' caller commits, if a transaction was passed.
				cmdToExecute.ExecuteNonQuery()
			End Using
		Catch excpExec As System.Threading.ThreadAbortException
			' Exception arises when epicor closes the link file
			Throw
		Catch excpExec As Exception
			' This clause catches every exception not handled above and re-raises it as an
			' ApplicationException. The message is prefixed with the method and table names, for
			' example "clsDbIDSYS.Insert: Error inserting record to table "IDSYS": " followed by
			' the original text. The original exception is kept as InnerException, so the
			' SqlException number and details remain reachable there. A caller that catches
			' SqlException directly will not see it and must inspect InnerException instead. The
			' ThreadAbortException clause must stay above this one; if it came after, an abort
			' would be wrapped here like any other error.
			Throw New ApplicationException("clsDbIDSYS.Insert: Error inserting record to table ""IDSYS"": " & excpExec.Message, excpExec)
		End Try
	End Sub
	'------------------------------------------------------------------------------

End Class
