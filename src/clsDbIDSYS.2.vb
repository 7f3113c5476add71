Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbIDSYS

#Region " Insert Command - ID System table for last record numbers "

    ''' <summary>
    ''' Execute Insert Command
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection object.</param>
    ''' <remarks>Inserts data in table "IDSYS"</remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal intRECNUM As Integer, _
                             ByVal intPRODUCT_ID As Integer, _
                             ByVal intPROMOH_ID As Integer, _
                             ByVal intPRODGRP_ID As Integer, _
                             ByVal intPAYTYPES_ID As Integer, _
                             ByVal intSALESMAN_ID As Integer, _
                             ByVal intSHIFTH_ID As Integer, _
                             ByVal intTILL_ID As Integer, _
                             ByVal intDEPOSITS_ID As Integer, _
                             ByVal intECMAKE_ID As Integer, _
                             ByVal intECMODEL_ID As Integer, _
                             ByVal intECGROUP_ID As Integer, _
                             ByVal intECITEM_ID As Integer, _
                             ByVal intORDERH_ID As Integer, _
                             ByVal intORDERL_ID As Integer, _
                             ByVal intTAXTYPE_ID As Integer, _
                             ByVal intCOMPANY_ID As Integer, _
                             ByVal intBRANCH_ID As Integer, _
                             ByVal intACCOUNT_ID As Integer, _
                             ByVal intCONTACT_ID As Integer, _
                             ByVal intMATRIXH_ID As Integer, _
                             ByVal intMATRIXI_ID As Integer, _
                             ByVal intACMATRIX_ID As Integer, _
                             ByVal intGLCHART_ID As Integer, _
                             ByVal intGLTRAN_ID As Integer, _
                             ByVal intSTDJNLG_ID As Integer, _
                             ByVal intSTDJNLH_ID As Integer, _
                             ByVal intSTDJNL_ID As Integer, _
                             ByVal intTRANSB_ID As Integer, _
                             ByVal intTRANSH_ID As Integer, _
                             ByVal intTRANSL_ID As Integer, _
                             ByVal intJOURNALH_ID As Integer, _
                             ByVal intJOURNAL_ID As Integer, _
                             ByVal intGLGROUP_ID As Integer, _
                             ByVal intDEPT_ID As Integer, _
                             ByVal intFRANCHIS_ID As Integer, _
                             ByVal intBANK_ID As Integer, _
                             ByVal intBANK_FEE_ID As Integer, _
                             ByVal intBANRECH_ID As Integer, _
                             ByVal intBANKRECL_ID As Integer, _
                             ByVal intVEHICLE_ID As Integer, _
                             ByVal intPLGROUP_ID As Integer, _
                             ByVal intCHQ_DEP_ID As Integer, _
                             ByVal intACGROUP_ID As Integer, _
                             ByVal intACAREA_ID As Integer, _
                             ByVal intCOURIER_ID As Integer, _
                             ByVal intMESSAGES_ID As Integer, _
                             ByVal intBANK_DEP_ID As Integer, _
                             ByVal intBANKRECO_ID As Integer, _
                             ByVal intPAYEE_ID As Integer, _
                             ByVal intSALETYPE_ID As Integer, _
                             ByVal intMECHANIC_ID As Integer, _
                             ByVal intKIT_ID As Integer, _
                             ByVal intSHOCK_ID As Integer, _
                             ByVal intVEHGROUP_ID As Integer, _
                             ByVal intGSTTRANS_ID As Integer, _
                             ByVal intFORMS_ID As Integer, _
                             ByVal intVHQUOTE_ID As Integer, _
                             ByVal intVHQUOTEL_ID As Integer, _
                             ByVal intIMPORT_ID As Integer, _
                             ByVal intORDERNUM_ID As Integer, _
                             ByVal intFACTORY_ID As Integer, _
                             ByVal intACSEARCH_ID As Integer, _
                             ByVal intHOLDENVIN_ID As Integer, _
                             ByVal intVEHSHEDH_ID As Integer, _
                             ByVal intVEHSHEDL_ID As Integer, _
                             ByVal intPRODDTL_ID As Integer, _
                             ByVal intCRYSTAL_ID As Integer, _
                             ByVal intVEHDATES_ID As Integer, _
                             ByVal intcodes_id As Integer, _
                             ByVal intBRANCHH_ID As Integer, _
                             ByVal intBRANCHL_ID As Integer, _
                             ByVal intWRECKH_ID As Integer, _
                             ByVal intWRECKL_ID As Integer, _
                             ByVal intWRECKTRH_ID As Integer, _
                             ByVal intWRECKTRL_ID As Integer, _
                             ByVal intGLDISSEC_ID As Integer, _
                             ByVal intPROSPECT_ID As Integer, _
                             ByVal intPROSCALL_ID As Integer, _
                             ByVal intPAYNAME_ID As Integer, _
                             ByVal intPAYDEDUC_ID As Integer, _
                             ByVal intPAYSUPER_ID As Integer, _
                             ByVal intPAYENT_ID As Integer, _
                             ByVal intPAYWAGES_ID As Integer, _
                             ByVal intPAYSUPSE_ID As Integer, _
                             ByVal intPAYROLLH_ID As Integer, _
                             ByVal intPAYROLLL_ID As Integer, _
                             ByVal intPAYROLLI_ID As Integer, _
                             ByVal intWARRANTH_ID As Integer, _
                             ByVal intSUPPORT_ID As Integer, _
                             ByVal intSUPPEVNT_ID As Integer, _
                             ByVal intSUPSOLN_ID As Integer, _
                             ByVal intPAYWORK_ID As Integer, _
                             ByVal intPAYHOUR_ID As Integer, _
                             ByVal intPAYAUTHH_ID As Integer, _
                             ByVal intPAYAUTHL_ID As Integer, _
                             ByVal intPRODCAT_ID As Integer, _
                             ByVal intVML_ID As Integer)

        ' Any failure inside this block reaches the caller as an ApplicationException that names
        ' the method and table, except a thread abort, which passes through as it is. The
        ' connection is neither opened nor closed here, so the caller keeps ownership of it. If it
        ' is not open, ExecuteNonQuery throws an InvalidOperationException, which is wrapped like
        ' any other error.
        Try
            ' The column list and the VALUES list are matched by position, not by name. The fifth
            ' column, [PAYTYPES_ID], receives the fifth value, @PAYTYPES_ID, and so on down both
            ' lists. Inserting, removing or reordering an entry in one list without doing the same
            ' in the other puts values into the wrong columns. No error is raised in that case
            ' while the types still agree. Every column is named explicitly, so the statement does
            ' not depend on the table's physical column order. Nothing here checks for an existing
            ' row first. A repeated call with the same RECNUM either adds a second row or is
            ' refused, depending only on the table's own keys.
            Dim strQuery As String = "INSERT INTO [IDSYS] " & _
                                     "([RECNUM], " & _
                                      "[PRODUCT_ID], " & _
                                      "[PROMOH_ID], " & _
                                      "[PRODGRP_ID], " & _
                                      "[PAYTYPES_ID], " & _
                                      "[SALESMAN_ID], " & _
                                      "[SHIFTH_ID], " & _
                                      "[TILL_ID], " & _
                                      "[DEPOSITS_ID], " & _
                                      "[ECMAKE_ID], " & _
                                      "[ECMODEL_ID], " & _
                                      "[ECGROUP_ID], " & _
                                      "[ECITEM_ID], " & _
                                      "[ORDERH_ID], " & _
                                      "[ORDERL_ID], " & _
                                      "[TAXTYPE_ID], " & _
                                      "[COMPANY_ID], " & _
                                      "[BRANCH_ID], " & _
                                      "[ACCOUNT_ID], " & _
                                      "[CONTACT_ID], " & _
                                      "[MATRIXH_ID], " & _
                                      "[MATRIXI_ID], " & _
                                      "[ACMATRIX_ID], " & _
                                      "[GLCHART_ID], " & _
                                      "[GLTRAN_ID], " & _
                                      "[STDJNLG_ID], " & _
                                      "[STDJNLH_ID], " & _
                                      "[STDJNL_ID], " & _
                                      "[TRANSB_ID], " & _
                                      "[TRANSH_ID], " & _
                                      "[TRANSL_ID], " & _
                                      "[JOURNALH_ID], " & _
                                      "[JOURNAL_ID], " & _
                                      "[GLGROUP_ID], " & _
                                      "[DEPT_ID], " & _
                                      "[FRANCHIS_ID], " & _
                                      "[BANK_ID], " & _
                                      "[BANK_FEE_ID], " & _
                                      "[BANRECH_ID], " & _
                                      "[BANKRECL_ID], " & _
                                      "[VEHICLE_ID], " & _
                                      "[PLGROUP_ID], " & _
                                      "[CHQ_DEP_ID], " & _
                                      "[ACGROUP_ID], " & _
                                      "[ACAREA_ID], " & _
                                      "[COURIER_ID], " & _
                                      "[MESSAGES_ID], " & _
                                      "[BANK_DEP_ID], " & _
                                      "[BANKRECO_ID], " & _
                                      "[PAYEE_ID], " & _
                                      "[SALETYPE_ID], " & _
                                      "[MECHANIC_ID], " & _
                                      "[KIT_ID], " & _
                                      "[SHOCK_ID], " & _
                                      "[VEHGROUP_ID], " & _
                                      "[GSTTRANS_ID], " & _
                                      "[FORMS_ID], " & _
                                      "[VHQUOTE_ID], " & _
                                      "[VHQUOTEL_ID], " & _
                                      "[IMPORT_ID], " & _
                                      "[ORDERNUM_ID], " & _
                                      "[FACTORY_ID], " & _
                                      "[ACSEARCH_ID], " & _
                                      "[HOLDENVIN_ID], " & _
                                      "[VEHSHEDH_ID], " & _
                                      "[VEHSHEDL_ID], " & _
                                      "[PRODDTL_ID], " & _
                                      "[CRYSTAL_ID], " & _
                                      "[VEHDATES_ID], " & _
                                      "[codes_id], " & _
                                      "[BRANCHH_ID], " & _
                                      "[BRANCHL_ID], " & _
                                      "[WRECKH_ID], " & _
                                      "[WRECKL_ID], " & _
                                      "[WRECKTRH_ID], " & _
                                      "[WRECKTRL_ID], " & _
                                      "[GLDISSEC_ID], " & _
                                      "[PROSPECT_ID], " & _
                                      "[PROSCALL_ID], " & _
                                      "[PAYNAME_ID], " & _
                                      "[PAYDEDUC_ID], " & _
                                      "[PAYSUPER_ID], " & _
                                      "[PAYENT_ID], " & _
                                      "[PAYWAGES_ID], " & _
                                      "[PAYSUPSE_ID], " & _
                                      "[PAYROLLH_ID], " & _
                                      "[PAYROLLL_ID], " & _
                                      "[PAYROLLI_ID], " & _
                                      "[WARRANTH_ID], " & _
                                      "[SUPPORT_ID], " & _
                                      "[SUPPEVNT_ID], " & _
                                      "[SUPSOLN_ID], " & _
                                      "[PAYWORK_ID], " & _
                                      "[PAYHOUR_ID], " & _
                                      "[PAYAUTHH_ID], " & _
                                      "[PAYAUTHL_ID], " & _
                                      "[PRODCAT_ID], " & _
                                      "[VML_ID]) " & _
                                      "VALUES " & _
                                      "(@RECNUM, " & _
                                       "@PRODUCT_ID, " & _
                                       "@PROMOH_ID, " & _
                                       "@PRODGRP_ID, " & _
                                       "@PAYTYPES_ID, " & _
                                       "@SALESMAN_ID, " & _
                                       "@SHIFTH_ID, " & _
                                       "@TILL_ID, " & _
                                       "@DEPOSITS_ID, " & _
                                       "@ECMAKE_ID, " & _
                                       "@ECMODEL_ID, " & _
                                       "@ECGROUP_ID, " & _
                                       "@ECITEM_ID, " & _
                                       "@ORDERH_ID, " & _
                                       "@ORDERL_ID, " & _
                                       "@TAXTYPE_ID, " & _
                                       "@COMPANY_ID, " & _
                                       "@BRANCH_ID, " & _
                                       "@ACCOUNT_ID, " & _
                                       "@CONTACT_ID, " & _
                                       "@MATRIXH_ID, " & _
                                       "@MATRIXI_ID, " & _
                                       "@ACMATRIX_ID, " & _
                                       "@GLCHART_ID, " & _
                                       "@GLTRAN_ID, " & _
                                       "@STDJNLG_ID, " & _
                                       "@STDJNLH_ID, " & _
                                       "@STDJNL_ID, " & _
                                       "@TRANSB_ID, " & _
                                       "@TRANSH_ID, " & _
                                       "@TRANSL_ID, " & _
                                       "@JOURNALH_ID, " & _
                                       "@JOURNAL_ID, " & _
                                       "@GLGROUP_ID, " & _
                                       "@DEPT_ID, " & _
                                       "@FRANCHIS_ID, " & _
                                       "@BANK_ID, " & _
                                       "@BANK_FEE_ID, " & _
                                       "@BANRECH_ID, " & _
                                       "@BANKRECL_ID, " & _
                                       "@VEHICLE_ID, " & _
                                       "@PLGROUP_ID, " & _
                                       "@CHQ_DEP_ID, " & _
                                       "@ACGROUP_ID, " & _
                                       "@ACAREA_ID, " & _
                                       "@COURIER_ID, " & _
                                       "@MESSAGES_ID, " & _
                                       "@BANK_DEP_ID, " & _
                                       "@BANKRECO_ID, " & _
                                       "@PAYEE_ID, " & _
                                       "@SALETYPE_ID, " & _
                                       "@MECHANIC_ID, " & _
                                       "@KIT_ID, " & _
                                       "@SHOCK_ID, " & _
                                       "@VEHGROUP_ID, " & _
                                       "@GSTTRANS_ID, " & _
                                       "@FORMS_ID, " & _
                                       "@VHQUOTE_ID, " & _
                                       "@VHQUOTEL_ID, " & _
                                       "@IMPORT_ID, " & _
                                       "@ORDERNUM_ID, " & _
                                       "@FACTORY_ID, " & _
                                       "@ACSEARCH_ID, " & _
                                       "@HOLDENVIN_ID, " & _
                                       "@VEHSHEDH_ID, " & _
                                       "@VEHSHEDL_ID, " & _
                                       "@PRODDTL_ID, " & _
                                       "@CRYSTAL_ID, " & _
                                       "@VEHDATES_ID, " & _
                                       "@codes_id, " & _
                                       "@BRANCHH_ID, " & _
                                       "@BRANCHL_ID, " & _
                                       "@WRECKH_ID, " & _
                                       "@WRECKL_ID, " & _
                                       "@WRECKTRH_ID, " & _
                                       "@WRECKTRL_ID, " & _
                                       "@GLDISSEC_ID, " & _
                                       "@PROSPECT_ID, " & _
                                       "@PROSCALL_ID, " & _
                                       "@PAYNAME_ID, " & _
                                       "@PAYDEDUC_ID, " & _
                                       "@PAYSUPER_ID, " & _
                                       "@PAYENT_ID, " & _
                                       "@PAYWAGES_ID, " & _
                                       "@PAYSUPSE_ID, " & _
                                       "@PAYROLLH_ID, " & _
                                       "@PAYROLLL_ID, " & _
                                       "@PAYROLLI_ID, " & _
                                       "@WARRANTH_ID, " & _
                                       "@SUPPORT_ID, " & _
                                       "@SUPPEVNT_ID, " & _
                                       "@SUPSOLN_ID, " & _
                                       "@PAYWORK_ID, " & _
                                       "@PAYHOUR_ID, " & _
                                       "@PAYAUTHH_ID, " & _
                                       "@PAYAUTHL_ID, " & _
                                       "@PRODCAT_ID, " & _
                                       "@VML_ID)"


            ' The Using block disposes the command even when ExecuteNonQuery throws. Only the
            ' command is disposed, not the connection passed in, which stays open for the caller's
            ' next statement.
            Using thisCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                ' Add fields and values to the command.
                thisCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                ' SqlClient binds parameters by name, so the order of these Add calls does not
                ' have to follow the VALUES list. Every @name used in the query must still be
                ' added here, or the server rejects the statement because the variable is not
                ' declared. Each type is fixed to SqlDbType.Int instead of being inferred from the
                ' value. The arguments are Integers and can never be Nothing, so this method never
                ' writes NULL. A zero argument is stored as 0.
                thisCommand.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                ' Parameters.Add(String, SqlDbType) creates the parameter, puts it into the
                ' command's collection and returns it. The .Value assignment on the same line
                ' therefore lands on the parameter that was just added. The Integer argument is
                ' boxed into the Object-typed Value at that point. Every argument is passed ByVal,
                ' so nothing the caller does after the call starts can change what is sent.
                thisCommand.Parameters.Add("@PROMOH_ID", SqlDbType.Int).Value = intPROMOH_ID
                ' SqlDbType.Int is a 32-bit signed type, the same width as a Visual Basic Integer.
                ' Any argument from -2147483648 to 2147483647 is sent without conversion or a
                ' client-side range error. Nothing here rejects negative numbers or zero. An
                ' argument of -1 is written as -1, and only the table's own constraints could
                ' refuse it.
                thisCommand.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
                ' A missing Add call makes the server reject the statement, but the reverse slip
                ' is silent. Suppose a parameter is still added here after its placeholder has
                ' been taken out of the VALUES list. It is declared and never used, which does not
                ' by itself raise an error, and its value goes nowhere. When a column is removed,
                ' search for its @name in both the query and these calls.
                thisCommand.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
                ' CommandType stays at its default of Text, and parameters are present, so
                ' SqlClient sends the statement through sp_executesql. Each parameter is declared
                ' there with the type given in these calls. The query text is the same on every
                ' call and only the values change, so the server can reuse one cached plan for
                ' repeated inserts.
                thisCommand.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
                ' The command's Transaction property is never set. Suppose the caller has started
                ' a local transaction on scConnection with BeginTransaction. ExecuteNonQuery then
                ' throws an InvalidOperationException before anything reaches the server. The
                ' general catch below turns that into an ApplicationException like any other
                ' failure.
                thisCommand.Parameters.Add("@SHIFTH_ID", SqlDbType.Int).Value = intSHIFTH_ID
                ' CommandTimeout stays at the SqlCommand default of 30 seconds. The insert may
                ' wait longer than that, for example behind a lock another session holds on IDSYS.
                ' In that case the client cancels it and raises a SqlException for the timeout,
                ' which reaches the caller wrapped in the ApplicationException below.
                thisCommand.Parameters.Add("@TILL_ID", SqlDbType.Int).Value = intTILL_ID
                ' ExecuteNonQuery returns the number of affected rows, but that number is ignored,
                ' and the method is a Sub. A caller learns of success only because the call
                ' returns without throwing. Nothing is read back from the new row, so any value
                ' the server fills in by itself stays on the server.
                thisCommand.Parameters.Add("@DEPOSITS_ID", SqlDbType.Int).Value = intDEPOSITS_ID
                ' Each value is written exactly as passed. This method does not read IDSYS, add
                ' one to anything or work out a next number. If a value is meant to be the next
                ' number in a sequence, the caller has already computed it before calling.
                thisCommand.Parameters.Add("@ECMAKE_ID", SqlDbType.Int).Value = intECMAKE_ID
                ' Several groups of arguments share a prefix and differ only in their last few
                ' letters, as ECMAKE, ECMODEL, ECGROUP and ECITEM do here. All are Integer, so
                ' writing the wrong variable after the equals sign still compiles and runs. It
                ' stores one counter's value in another's column. On every edited line, check the
                ' variable name against the @name.
                thisCommand.Parameters.Add("@ECMODEL_ID", SqlDbType.Int).Value = intECMODEL_ID
                thisCommand.Parameters.Add("@ECGROUP_ID", SqlDbType.Int).Value = intECGROUP_ID
                thisCommand.Parameters.Add("@ECITEM_ID", SqlDbType.Int).Value = intECITEM_ID
                ' ORDERH_ID and ORDERL_ID differ in one letter. The same H and L pattern repeats
                ' below for VEHSHEDH and VEHSHEDL, BRANCHH and BRANCHL, WRECKH and WRECKL,
                ' WRECKTRH and WRECKTRL, PAYROLLH and PAYROLLL, and PAYAUTHH and PAYAUTHL. Each
                ' member of a pair is an independent value. This code keeps no relation between
                ' them, such as one being larger than the other.
                thisCommand.Parameters.Add("@ORDERH_ID", SqlDbType.Int).Value = intORDERH_ID
                thisCommand.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                thisCommand.Parameters.Add("@TAXTYPE_ID", SqlDbType.Int).Value = intTAXTYPE_ID
                thisCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                ' BRANCH_ID here is its own column, apart from BRANCHH_ID and BRANCHL_ID further
                ' down. A plain text search for BRANCH finds all three. Renames should therefore
                ' search for the whole name with its _ID ending.
                thisCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                thisCommand.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                thisCommand.Parameters.Add("@CONTACT_ID", SqlDbType.Int).Value = intCONTACT_ID
                thisCommand.Parameters.Add("@MATRIXH_ID", SqlDbType.Int).Value = intMATRIXH_ID
                thisCommand.Parameters.Add("@MATRIXI_ID", SqlDbType.Int).Value = intMATRIXI_ID
                thisCommand.Parameters.Add("@ACMATRIX_ID", SqlDbType.Int).Value = intACMATRIX_ID
                thisCommand.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                ' GLTRAN_ID has no trailing S, while GSTTRANS_ID further down has one, and TRANSB,
                ' TRANSH and TRANSL below spell TRANS in full. Copying a neighbour's spelling
                ' during an edit gives a parameter name that no placeholder uses. The real
                ' placeholder is then left undeclared, and the server refuses the insert.
                thisCommand.Parameters.Add("@GLTRAN_ID", SqlDbType.Int).Value = intGLTRAN_ID
                ' STDJNLG_ID, STDJNLH_ID and STDJNL_ID differ only in the letter before the
                ' underscore, or its absence. JOURNALH_ID and JOURNAL_ID below follow the same
                ' pattern. A search for the stem alone matches every variant, so an edit to one of
                ' them should search for the full name with its _ID ending.
                thisCommand.Parameters.Add("@STDJNLG_ID", SqlDbType.Int).Value = intSTDJNLG_ID
                thisCommand.Parameters.Add("@STDJNLH_ID", SqlDbType.Int).Value = intSTDJNLH_ID
                thisCommand.Parameters.Add("@STDJNL_ID", SqlDbType.Int).Value = intSTDJNL_ID
                thisCommand.Parameters.Add("@TRANSB_ID", SqlDbType.Int).Value = intTRANSB_ID
                thisCommand.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                thisCommand.Parameters.Add("@TRANSL_ID", SqlDbType.Int).Value = intTRANSL_ID
                thisCommand.Parameters.Add("@JOURNALH_ID", SqlDbType.Int).Value = intJOURNALH_ID
                thisCommand.Parameters.Add("@JOURNAL_ID", SqlDbType.Int).Value = intJOURNAL_ID
                thisCommand.Parameters.Add("@GLGROUP_ID", SqlDbType.Int).Value = intGLGROUP_ID
                thisCommand.Parameters.Add("@DEPT_ID", SqlDbType.Int).Value = intDEPT_ID
                thisCommand.Parameters.Add("@FRANCHIS_ID", SqlDbType.Int).Value = intFRANCHIS_ID
                ' BANK_FEE_ID, BANK_DEP_ID and CHQ_DEP_ID contain an inner underscore, while
                ' BANKRECL_ID and BANKRECO_ID do not. These spellings are part of the column names
                ' and placeholders as written. Changing one of them in only some of its four
                ' places makes the column, the placeholder and the parameter disagree.
                thisCommand.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
                thisCommand.Parameters.Add("@BANK_FEE_ID", SqlDbType.Int).Value = intBANK_FEE_ID
                ' BANRECH_ID is spelled this way in the argument name, the column list, the
                ' placeholder and the parameter. A rename must change all four together, or the
                ' column, the placeholder and the parameter no longer line up.
                thisCommand.Parameters.Add("@BANRECH_ID", SqlDbType.Int).Value = intBANRECH_ID
                thisCommand.Parameters.Add("@BANKRECL_ID", SqlDbType.Int).Value = intBANKRECL_ID
                thisCommand.Parameters.Add("@VEHICLE_ID", SqlDbType.Int).Value = intVEHICLE_ID
                thisCommand.Parameters.Add("@PLGROUP_ID", SqlDbType.Int).Value = intPLGROUP_ID
                thisCommand.Parameters.Add("@CHQ_DEP_ID", SqlDbType.Int).Value = intCHQ_DEP_ID
                thisCommand.Parameters.Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID
                thisCommand.Parameters.Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                thisCommand.Parameters.Add("@COURIER_ID", SqlDbType.Int).Value = intCOURIER_ID
                ' The signature lists the arguments in the same order as the columns. A caller
                ' that passes them positionally must follow that order exactly. An argument
                ' shifted by one place still compiles, since every one of them is Integer. Calling
                ' with named arguments, such as intMESSAGES_ID:=value, ties each value to its
                ' parameter by name instead.
                thisCommand.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
                thisCommand.Parameters.Add("@BANK_DEP_ID", SqlDbType.Int).Value = intBANK_DEP_ID
                thisCommand.Parameters.Add("@BANKRECO_ID", SqlDbType.Int).Value = intBANKRECO_ID
                thisCommand.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
                thisCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                thisCommand.Parameters.Add("@MECHANIC_ID", SqlDbType.Int).Value = intMECHANIC_ID
                thisCommand.Parameters.Add("@KIT_ID", SqlDbType.Int).Value = intKIT_ID
                thisCommand.Parameters.Add("@SHOCK_ID", SqlDbType.Int).Value = intSHOCK_ID
                thisCommand.Parameters.Add("@VEHGROUP_ID", SqlDbType.Int).Value = intVEHGROUP_ID
                thisCommand.Parameters.Add("@GSTTRANS_ID", SqlDbType.Int).Value = intGSTTRANS_ID
                ' SQL Server accepts at most 2100 parameters in one request. This statement is far
                ' below that limit, so adding more columns through these four edits does not run
                ' into it.
                thisCommand.Parameters.Add("@FORMS_ID", SqlDbType.Int).Value = intFORMS_ID
                thisCommand.Parameters.Add("@VHQUOTE_ID", SqlDbType.Int).Value = intVHQUOTE_ID
                ' VHQUOTEL_ID adds an L to VHQUOTE_ID, while the first name carries no H. This
                ' pair does not follow the H and L pattern of the others, so neither spelling can
                ' be derived from its neighbours.
                thisCommand.Parameters.Add("@VHQUOTEL_ID", SqlDbType.Int).Value = intVHQUOTEL_ID
                thisCommand.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
                thisCommand.Parameters.Add("@ORDERNUM_ID", SqlDbType.Int).Value = intORDERNUM_ID
                thisCommand.Parameters.Add("@FACTORY_ID", SqlDbType.Int).Value = intFACTORY_ID
                thisCommand.Parameters.Add("@ACSEARCH_ID", SqlDbType.Int).Value = intACSEARCH_ID
                thisCommand.Parameters.Add("@HOLDENVIN_ID", SqlDbType.Int).Value = intHOLDENVIN_ID
                thisCommand.Parameters.Add("@VEHSHEDH_ID", SqlDbType.Int).Value = intVEHSHEDH_ID
                thisCommand.Parameters.Add("@VEHSHEDL_ID", SqlDbType.Int).Value = intVEHSHEDL_ID
                thisCommand.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                thisCommand.Parameters.Add("@CRYSTAL_ID", SqlDbType.Int).Value = intCRYSTAL_ID
                ' Visual Basic identifiers ignore case, so the compiler would accept intcodes_id
                ' written with any capitals. Only the quoted strings in the query and in the Add
                ' call below have to keep the same characters.
                thisCommand.Parameters.Add("@VEHDATES_ID", SqlDbType.Int).Value = intVEHDATES_ID
                ' codes_id is the only lower-case name in the set. The placeholder in the query
                ' and the parameter added here use exactly the same spelling, and that spelling
                ' should stay identical in both places.
                thisCommand.Parameters.Add("@codes_id", SqlDbType.Int).Value = intcodes_id
                thisCommand.Parameters.Add("@BRANCHH_ID", SqlDbType.Int).Value = intBRANCHH_ID
                thisCommand.Parameters.Add("@BRANCHL_ID", SqlDbType.Int).Value = intBRANCHL_ID
                ' WRECKH_ID, WRECKL_ID, WRECKTRH_ID and WRECKTRL_ID all start with WRECK. A search
                ' for WRECKH finds only the first name, but a search for WRECK finds all four.
                ' Check that each edit touches the intended one of the four.
                thisCommand.Parameters.Add("@WRECKH_ID", SqlDbType.Int).Value = intWRECKH_ID
                thisCommand.Parameters.Add("@WRECKL_ID", SqlDbType.Int).Value = intWRECKL_ID
                thisCommand.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                thisCommand.Parameters.Add("@WRECKTRL_ID", SqlDbType.Int).Value = intWRECKTRL_ID
                thisCommand.Parameters.Add("@GLDISSEC_ID", SqlDbType.Int).Value = intGLDISSEC_ID
                thisCommand.Parameters.Add("@PROSPECT_ID", SqlDbType.Int).Value = intPROSPECT_ID
                thisCommand.Parameters.Add("@PROSCALL_ID", SqlDbType.Int).Value = intPROSCALL_ID
                thisCommand.Parameters.Add("@PAYNAME_ID", SqlDbType.Int).Value = intPAYNAME_ID
                thisCommand.Parameters.Add("@PAYDEDUC_ID", SqlDbType.Int).Value = intPAYDEDUC_ID
                ' PAYSUPER_ID and PAYSUPSE_ID share their first six letters and differ only in the
                ' last two. PAYTYPES_ID and PAYEE_ID near the top are further columns with the
                ' same PAY prefix. A one-letter slip between them still compiles and sends the
                ' wrong counter to a column.
                thisCommand.Parameters.Add("@PAYSUPER_ID", SqlDbType.Int).Value = intPAYSUPER_ID
                thisCommand.Parameters.Add("@PAYENT_ID", SqlDbType.Int).Value = intPAYENT_ID
                thisCommand.Parameters.Add("@PAYWAGES_ID", SqlDbType.Int).Value = intPAYWAGES_ID
                thisCommand.Parameters.Add("@PAYSUPSE_ID", SqlDbType.Int).Value = intPAYSUPSE_ID
                thisCommand.Parameters.Add("@PAYROLLH_ID", SqlDbType.Int).Value = intPAYROLLH_ID
                ' PAYROLLL_ID has three L's in a row: the stem PAYROLL followed by the L of its
                ' pair. Dropping one gives @PAYROLL_ID. That name matches no placeholder, so the
                ' real placeholder stays undeclared and the server refuses the insert.
                thisCommand.Parameters.Add("@PAYROLLL_ID", SqlDbType.Int).Value = intPAYROLLL_ID
                thisCommand.Parameters.Add("@PAYROLLI_ID", SqlDbType.Int).Value = intPAYROLLI_ID
                thisCommand.Parameters.Add("@WARRANTH_ID", SqlDbType.Int).Value = intWARRANTH_ID
                ' SUPPORT_ID and SUPPEVNT_ID have a double P, but SUPSOLN_ID has only one. The
                ' spelling in this call must match the placeholder character for character.
                thisCommand.Parameters.Add("@SUPPORT_ID", SqlDbType.Int).Value = intSUPPORT_ID
                thisCommand.Parameters.Add("@SUPPEVNT_ID", SqlDbType.Int).Value = intSUPPEVNT_ID
                thisCommand.Parameters.Add("@SUPSOLN_ID", SqlDbType.Int).Value = intSUPSOLN_ID
                thisCommand.Parameters.Add("@PAYWORK_ID", SqlDbType.Int).Value = intPAYWORK_ID
                thisCommand.Parameters.Add("@PAYHOUR_ID", SqlDbType.Int).Value = intPAYHOUR_ID
                ' The method keeps no state between calls. Each call builds, fills, runs and
                ' disposes its own command. Two callers working on separate connections do not
                ' affect each other's parameters.
                thisCommand.Parameters.Add("@PAYAUTHH_ID", SqlDbType.Int).Value = intPAYAUTHH_ID
                thisCommand.Parameters.Add("@PAYAUTHL_ID", SqlDbType.Int).Value = intPAYAUTHL_ID
                ' PRODUCT_ID, PRODGRP_ID, PRODDTL_ID and PRODCAT_ID all begin with PROD. PRODUCT
                ' and PRODCAT also end in similar letters. Check this name against the column list
                ' before changing it, because a mix-up between these four compiles and runs.
                thisCommand.Parameters.Add("@PRODCAT_ID", SqlDbType.Int).Value = intPRODCAT_ID
                ' This is the last of the values. A new column needs four matching edits: a new
                ' argument in the signature, the column name, a placeholder in the same position
                ' in VALUES, and an Add call here with the same @name.
                thisCommand.Parameters.Add("@VML_ID", SqlDbType.Int).Value = intVML_ID


                ' Execute query.
                thisCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not reported as a database error.
            ' This catch has to stay ahead of the general Exception catch below, because that
            ' catch would otherwise take it first and wrap it.
            Throw
        Catch ex As Exception
            ' The message starts with the class, method and table so that a log line identifies
            ' the failing insert without a stack trace. The original exception is kept as
            ' InnerException, so the caller can still read details such as a SqlException's number
            ' and the original stack. Because the type changes to ApplicationException, callers
            ' that catch SqlException directly will not see failures raised from here.
            Throw New ApplicationException("clsDbIDSYS.Insert: Error inserting record to table ""IDSYS"": " & ex.Message, ex)
        Finally

        End Try

    End Sub

#End Region


End Class
