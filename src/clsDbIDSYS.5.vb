' Writes values into the IDSYS table over a caller-supplied SqlConnection through two overloads of
' one shared Update routine. The first overload takes one Integer per column, binds each to a
' named parameter in a hard-coded UPDATE statement, and sets all of those columns at once. The
' second builds its SET list from whatever SqlParameter objects it receives, so a caller can set
' just a few columns or write NULLs. Neither statement has a WHERE clause, so each call writes the
' given values into every row the table holds. Both overloads handle errors the same way: a thread
' abort passes through unchanged, and any other failure is rewrapped in an ApplicationException
' that keeps the original as its inner exception. Option Strict Off lets the second overload pass
' the String "@" where TrimStart expects a Char.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbIDSYS

    ''' <summary>
    ''' Sets every listed IDSYS column, RECNUM included, from its matching argument in one
    ''' statement, so no column can be left unchanged: a caller changing one value must pass the
    ''' current values of all the others. The arguments are plain Integers, so this overload cannot
    ''' write NULL; the ParamArray overload can, with DBNull.Value. scConnection must be open when
    ''' the command runs; a closed connection or Nothing makes ExecuteNonQuery fail, and that
    ''' surfaces as the wrapped ApplicationException below.
    ''' </summary>
    Friend Overloads Shared Sub Update _
                     (ByVal scConnection As SqlConnection _
                      , ByVal intRECNUM As Integer _
                      , ByVal intPRODUCT_ID As Integer _
                      , ByVal intPROMOH_ID As Integer _
                      , ByVal intPRODGRP_ID As Integer _
                      , ByVal intPAYTYPES_ID As Integer _
                      , ByVal intSALESMAN_ID As Integer _
                      , ByVal intSHIFTH_ID As Integer _
                      , ByVal intTILL_ID As Integer _
                      , ByVal intDEPOSITS_ID As Integer _
                      , ByVal intECMAKE_ID As Integer _
                      , ByVal intECMODEL_ID As Integer _
                      , ByVal intECGROUP_ID As Integer _
                      , ByVal intECITEM_ID As Integer _
                      , ByVal intORDERH_ID As Integer _
                      , ByVal intORDERL_ID As Integer _
                      , ByVal intTAXTYPE_ID As Integer _
                      , ByVal intCOMPANY_ID As Integer _
                      , ByVal intBRANCH_ID As Integer _
                      , ByVal intACCOUNT_ID As Integer _
                      , ByVal intCONTACT_ID As Integer _
                      , ByVal intMATRIXH_ID As Integer _
                      , ByVal intMATRIXI_ID As Integer _
                      , ByVal intACMATRIX_ID As Integer _
                      , ByVal intGLCHART_ID As Integer _
                      , ByVal intGLTRAN_ID As Integer _
                      , ByVal intSTDJNLG_ID As Integer _
                      , ByVal intSTDJNLH_ID As Integer _
                      , ByVal intSTDJNL_ID As Integer _
                      , ByVal intTRANSB_ID As Integer _
                      , ByVal intTRANSH_ID As Integer _
                      , ByVal intTRANSL_ID As Integer _
                      , ByVal intJOURNALH_ID As Integer _
                      , ByVal intJOURNAL_ID As Integer _
                      , ByVal intGLGROUP_ID As Integer _
                      , ByVal intDEPT_ID As Integer _
                      , ByVal intFRANCHIS_ID As Integer _
                      , ByVal intBANK_ID As Integer _
                      , ByVal intBANK_FEE_ID As Integer _
                      , ByVal intBANRECH_ID As Integer _
                      , ByVal intBANKRECL_ID As Integer _
                      , ByVal intVEHICLE_ID As Integer _
                      , ByVal intPLGROUP_ID As Integer _
                      , ByVal intCHQ_DEP_ID As Integer _
                      , ByVal intACGROUP_ID As Integer _
                      , ByVal intACAREA_ID As Integer _
                      , ByVal intCOURIER_ID As Integer _
                      , ByVal intMESSAGES_ID As Integer _
                      , ByVal intBANK_DEP_ID As Integer _
                      , ByVal intBANKRECO_ID As Integer _
                      , ByVal intPAYEE_ID As Integer _
                      , ByVal intSALETYPE_ID As Integer _
                      , ByVal intMECHANIC_ID As Integer _
                      , ByVal intKIT_ID As Integer _
                      , ByVal intSHOCK_ID As Integer _
                      , ByVal intVEHGROUP_ID As Integer _
                      , ByVal intGSTTRANS_ID As Integer _
                      , ByVal intFORMS_ID As Integer _
                      , ByVal intVHQUOTE_ID As Integer _
                      , ByVal intVHQUOTEL_ID As Integer _
                      , ByVal intIMPORT_ID As Integer _
                      , ByVal intORDERNUM_ID As Integer _
                      , ByVal intFACTORY_ID As Integer _
                      , ByVal intACSEARCH_ID As Integer _
                      , ByVal intHOLDENVIN_ID As Integer _
                      , ByVal intVEHSHEDH_ID As Integer _
                      , ByVal intVEHSHEDL_ID As Integer _
                      , ByVal intPRODDTL_ID As Integer _
                      , ByVal intCRYSTAL_ID As Integer _
                      , ByVal intVEHDATES_ID As Integer _
                      , ByVal intcodes_id As Integer _
                      , ByVal intBRANCHH_ID As Integer _
                      , ByVal intBRANCHL_ID As Integer _
                      , ByVal intWRECKH_ID As Integer _
                      , ByVal intWRECKL_ID As Integer _
                      , ByVal intWRECKTRH_ID As Integer _
                      , ByVal intWRECKTRL_ID As Integer _
                      , ByVal intGLDISSEC_ID As Integer _
                      , ByVal intPROSPECT_ID As Integer _
                      , ByVal intPROSCALL_ID As Integer _
                      , ByVal intPAYNAME_ID As Integer _
                      , ByVal intPAYDEDUC_ID As Integer _
                      , ByVal intPAYSUPER_ID As Integer _
                      , ByVal intPAYENT_ID As Integer _
                      , ByVal intPAYWAGES_ID As Integer _
                      , ByVal intPAYSUPSE_ID As Integer _
                      , ByVal intPAYROLLH_ID As Integer _
                      , ByVal intPAYROLLL_ID As Integer _
                      , ByVal intPAYROLLI_ID As Integer _
                      , ByVal intWARRANTH_ID As Integer _
                      , ByVal intSUPPORT_ID As Integer _
                      , ByVal intSUPPEVNT_ID As Integer _
                      , ByVal intSUPSOLN_ID As Integer _
                      , ByVal intPAYWORK_ID As Integer _
                      , ByVal intPAYHOUR_ID As Integer _
                      , ByVal intPAYAUTHH_ID As Integer _
                      , ByVal intPAYAUTHL_ID As Integer _
                      , ByVal intPRODCAT_ID As Integer _
                      , ByVal intVML_ID As Integer _
                      )

        Dim strSQL As String

        ' The Try covers both building and running the command, so any failure along the way
        ' reaches the same two handlers at the end.
        Try

            ' Each @name in this text must have an identically named parameter added below; a
            ' placeholder with no parameter makes SQL Server reject the statement, while a
            ' parameter no placeholder uses is ignored. With no WHERE clause the statement applies
            ' to all rows, and on an empty table it changes nothing and still succeeds.
            strSQL = "UPDATE [IDSYS] SET" _
                     & " [RECNUM] = @RECNUM," _
                     & " [PRODUCT_ID] = @PRODUCT_ID," _
                     & " [PROMOH_ID] = @PROMOH_ID," _
                     & " [PRODGRP_ID] = @PRODGRP_ID," _
                     & " [PAYTYPES_ID] = @PAYTYPES_ID," _
                     & " [SALESMAN_ID] = @SALESMAN_ID," _
                     & " [SHIFTH_ID] = @SHIFTH_ID," _
                     & " [TILL_ID] = @TILL_ID," _
                     & " [DEPOSITS_ID] = @DEPOSITS_ID," _
                     & " [ECMAKE_ID] = @ECMAKE_ID," _
                     & " [ECMODEL_ID] = @ECMODEL_ID," _
                     & " [ECGROUP_ID] = @ECGROUP_ID," _
                     & " [ECITEM_ID] = @ECITEM_ID," _
                     & " [ORDERH_ID] = @ORDERH_ID," _
                     & " [ORDERL_ID] = @ORDERL_ID," _
                     & " [TAXTYPE_ID] = @TAXTYPE_ID," _
                     & " [COMPANY_ID] = @COMPANY_ID," _
                     & " [BRANCH_ID] = @BRANCH_ID," _
                     & " [ACCOUNT_ID] = @ACCOUNT_ID," _
                     & " [CONTACT_ID] = @CONTACT_ID," _
                     & " [MATRIXH_ID] = @MATRIXH_ID," _
                     & " [MATRIXI_ID] = @MATRIXI_ID," _
                     & " [ACMATRIX_ID] = @ACMATRIX_ID," _
                     & " [GLCHART_ID] = @GLCHART_ID," _
                     & " [GLTRAN_ID] = @GLTRAN_ID," _
                     & " [STDJNLG_ID] = @STDJNLG_ID," _
                     & " [STDJNLH_ID] = @STDJNLH_ID," _
                     & " [STDJNL_ID] = @STDJNL_ID," _
                     & " [TRANSB_ID] = @TRANSB_ID," _
                     & " [TRANSH_ID] = @TRANSH_ID," _
                     & " [TRANSL_ID] = @TRANSL_ID," _
                     & " [JOURNALH_ID] = @JOURNALH_ID," _
                     & " [JOURNAL_ID] = @JOURNAL_ID," _
                     & " [GLGROUP_ID] = @GLGROUP_ID," _
                     & " [DEPT_ID] = @DEPT_ID," _
                     & " [FRANCHIS_ID] = @FRANCHIS_ID," _
                     & " [BANK_ID] = @BANK_ID," _
                     & " [BANK_FEE_ID] = @BANK_FEE_ID," _
                     & " [BANRECH_ID] = @BANRECH_ID," _
                     & " [BANKRECL_ID] = @BANKRECL_ID," _
                     & " [VEHICLE_ID] = @VEHICLE_ID," _
                     & " [PLGROUP_ID] = @PLGROUP_ID," _
                     & " [CHQ_DEP_ID] = @CHQ_DEP_ID," _
                     & " [ACGROUP_ID] = @ACGROUP_ID," _
                     & " [ACAREA_ID] = @ACAREA_ID," _
                     & " [COURIER_ID] = @COURIER_ID," _
                     & " [MESSAGES_ID] = @MESSAGES_ID," _
                     & " [BANK_DEP_ID] = @BANK_DEP_ID," _
                     & " [BANKRECO_ID] = @BANKRECO_ID," _
                     & " [PAYEE_ID] = @PAYEE_ID," _
                     & " [SALETYPE_ID] = @SALETYPE_ID," _
                     & " [MECHANIC_ID] = @MECHANIC_ID," _
                     & " [KIT_ID] = @KIT_ID," _
                     & " [SHOCK_ID] = @SHOCK_ID," _
                     & " [VEHGROUP_ID] = @VEHGROUP_ID," _
                     & " [GSTTRANS_ID] = @GSTTRANS_ID," _
                     & " [FORMS_ID] = @FORMS_ID," _
                     & " [VHQUOTE_ID] = @VHQUOTE_ID," _
                     & " [VHQUOTEL_ID] = @VHQUOTEL_ID," _
                     & " [IMPORT_ID] = @IMPORT_ID," _
                     & " [ORDERNUM_ID] = @ORDERNUM_ID," _
                     & " [FACTORY_ID] = @FACTORY_ID," _
                     & " [ACSEARCH_ID] = @ACSEARCH_ID," _
                     & " [HOLDENVIN_ID] = @HOLDENVIN_ID," _
                     & " [VEHSHEDH_ID] = @VEHSHEDH_ID," _
                     & " [VEHSHEDL_ID] = @VEHSHEDL_ID," _
                     & " [PRODDTL_ID] = @PRODDTL_ID," _
                     & " [CRYSTAL_ID] = @CRYSTAL_ID," _
                     & " [VEHDATES_ID] = @VEHDATES_ID," _
                     & " [codes_id] = @codes_id," _
                     & " [BRANCHH_ID] = @BRANCHH_ID," _
                     & " [BRANCHL_ID] = @BRANCHL_ID," _
                     & " [WRECKH_ID] = @WRECKH_ID," _
                     & " [WRECKL_ID] = @WRECKL_ID," _
                     & " [WRECKTRH_ID] = @WRECKTRH_ID," _
                     & " [WRECKTRL_ID] = @WRECKTRL_ID," _
                     & " [GLDISSEC_ID] = @GLDISSEC_ID," _
                     & " [PROSPECT_ID] = @PROSPECT_ID," _
                     & " [PROSCALL_ID] = @PROSCALL_ID," _
                     & " [PAYNAME_ID] = @PAYNAME_ID," _
                     & " [PAYDEDUC_ID] = @PAYDEDUC_ID," _
                     & " [PAYSUPER_ID] = @PAYSUPER_ID," _
                     & " [PAYENT_ID] = @PAYENT_ID," _
                     & " [PAYWAGES_ID] = @PAYWAGES_ID," _
                     & " [PAYSUPSE_ID] = @PAYSUPSE_ID," _
                     & " [PAYROLLH_ID] = @PAYROLLH_ID," _
                     & " [PAYROLLL_ID] = @PAYROLLL_ID," _
                     & " [PAYROLLI_ID] = @PAYROLLI_ID," _
                     & " [WARRANTH_ID] = @WARRANTH_ID," _
                     & " [SUPPORT_ID] = @SUPPORT_ID," _
                     & " [SUPPEVNT_ID] = @SUPPEVNT_ID," _
                     & " [SUPSOLN_ID] = @SUPSOLN_ID," _
                     & " [PAYWORK_ID] = @PAYWORK_ID," _
                     & " [PAYHOUR_ID] = @PAYHOUR_ID," _
                     & " [PAYAUTHH_ID] = @PAYAUTHH_ID," _
                     & " [PAYAUTHL_ID] = @PAYAUTHL_ID," _
                     & " [PRODCAT_ID] = @PRODCAT_ID," _
                     & " [VML_ID] = @VML_ID"

            ' Using disposes only the command when the block ends; the connection belongs to the
            ' caller and stays open. No Transaction is assigned to the command, so if the caller
            ' has begun a SqlTransaction on this connection, ExecuteNonQuery throws
            ' InvalidOperationException instead of joining it.
            Using cmd As New SqlCommand _
                      ( _
                        strSQL _
                        , scConnection _
                      )

                ' Every value is bound as SqlDbType.Int, a 32-bit integer matching the VB Integer
                ' arguments, so no value can overflow on the way in. The order of these Add calls
                ' does not matter, because parameters are matched to placeholders by name, not by
                ' position.
                cmd.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                cmd.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                cmd.Parameters.Add("@PROMOH_ID", SqlDbType.Int).Value = intPROMOH_ID
                cmd.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
                cmd.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
                cmd.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
                cmd.Parameters.Add("@SHIFTH_ID", SqlDbType.Int).Value = intSHIFTH_ID
                cmd.Parameters.Add("@TILL_ID", SqlDbType.Int).Value = intTILL_ID
                cmd.Parameters.Add("@DEPOSITS_ID", SqlDbType.Int).Value = intDEPOSITS_ID
                cmd.Parameters.Add("@ECMAKE_ID", SqlDbType.Int).Value = intECMAKE_ID
                cmd.Parameters.Add("@ECMODEL_ID", SqlDbType.Int).Value = intECMODEL_ID
                cmd.Parameters.Add("@ECGROUP_ID", SqlDbType.Int).Value = intECGROUP_ID
                cmd.Parameters.Add("@ECITEM_ID", SqlDbType.Int).Value = intECITEM_ID
                cmd.Parameters.Add("@ORDERH_ID", SqlDbType.Int).Value = intORDERH_ID
                cmd.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                cmd.Parameters.Add("@TAXTYPE_ID", SqlDbType.Int).Value = intTAXTYPE_ID
                cmd.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                cmd.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                cmd.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                cmd.Parameters.Add("@CONTACT_ID", SqlDbType.Int).Value = intCONTACT_ID
                cmd.Parameters.Add("@MATRIXH_ID", SqlDbType.Int).Value = intMATRIXH_ID
                cmd.Parameters.Add("@MATRIXI_ID", SqlDbType.Int).Value = intMATRIXI_ID
                cmd.Parameters.Add("@ACMATRIX_ID", SqlDbType.Int).Value = intACMATRIX_ID
                cmd.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                cmd.Parameters.Add("@GLTRAN_ID", SqlDbType.Int).Value = intGLTRAN_ID
                cmd.Parameters.Add("@STDJNLG_ID", SqlDbType.Int).Value = intSTDJNLG_ID
                cmd.Parameters.Add("@STDJNLH_ID", SqlDbType.Int).Value = intSTDJNLH_ID
                cmd.Parameters.Add("@STDJNL_ID", SqlDbType.Int).Value = intSTDJNL_ID
                cmd.Parameters.Add("@TRANSB_ID", SqlDbType.Int).Value = intTRANSB_ID
                cmd.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                cmd.Parameters.Add("@TRANSL_ID", SqlDbType.Int).Value = intTRANSL_ID
                cmd.Parameters.Add("@JOURNALH_ID", SqlDbType.Int).Value = intJOURNALH_ID
                cmd.Parameters.Add("@JOURNAL_ID", SqlDbType.Int).Value = intJOURNAL_ID
                cmd.Parameters.Add("@GLGROUP_ID", SqlDbType.Int).Value = intGLGROUP_ID
                cmd.Parameters.Add("@DEPT_ID", SqlDbType.Int).Value = intDEPT_ID
                cmd.Parameters.Add("@FRANCHIS_ID", SqlDbType.Int).Value = intFRANCHIS_ID
                cmd.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
                cmd.Parameters.Add("@BANK_FEE_ID", SqlDbType.Int).Value = intBANK_FEE_ID
                cmd.Parameters.Add("@BANRECH_ID", SqlDbType.Int).Value = intBANRECH_ID
                cmd.Parameters.Add("@BANKRECL_ID", SqlDbType.Int).Value = intBANKRECL_ID
                cmd.Parameters.Add("@VEHICLE_ID", SqlDbType.Int).Value = intVEHICLE_ID
                cmd.Parameters.Add("@PLGROUP_ID", SqlDbType.Int).Value = intPLGROUP_ID
                cmd.Parameters.Add("@CHQ_DEP_ID", SqlDbType.Int).Value = intCHQ_DEP_ID
                cmd.Parameters.Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID
                cmd.Parameters.Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                cmd.Parameters.Add("@COURIER_ID", SqlDbType.Int).Value = intCOURIER_ID
                cmd.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
                cmd.Parameters.Add("@BANK_DEP_ID", SqlDbType.Int).Value = intBANK_DEP_ID
                cmd.Parameters.Add("@BANKRECO_ID", SqlDbType.Int).Value = intBANKRECO_ID
                cmd.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
                cmd.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                cmd.Parameters.Add("@MECHANIC_ID", SqlDbType.Int).Value = intMECHANIC_ID
                cmd.Parameters.Add("@KIT_ID", SqlDbType.Int).Value = intKIT_ID
                cmd.Parameters.Add("@SHOCK_ID", SqlDbType.Int).Value = intSHOCK_ID
                cmd.Parameters.Add("@VEHGROUP_ID", SqlDbType.Int).Value = intVEHGROUP_ID
                cmd.Parameters.Add("@GSTTRANS_ID", SqlDbType.Int).Value = intGSTTRANS_ID
                cmd.Parameters.Add("@FORMS_ID", SqlDbType.Int).Value = intFORMS_ID
                cmd.Parameters.Add("@VHQUOTE_ID", SqlDbType.Int).Value = intVHQUOTE_ID
                cmd.Parameters.Add("@VHQUOTEL_ID", SqlDbType.Int).Value = intVHQUOTEL_ID
                cmd.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
                cmd.Parameters.Add("@ORDERNUM_ID", SqlDbType.Int).Value = intORDERNUM_ID
                cmd.Parameters.Add("@FACTORY_ID", SqlDbType.Int).Value = intFACTORY_ID
                cmd.Parameters.Add("@ACSEARCH_ID", SqlDbType.Int).Value = intACSEARCH_ID
                cmd.Parameters.Add("@HOLDENVIN_ID", SqlDbType.Int).Value = intHOLDENVIN_ID
                cmd.Parameters.Add("@VEHSHEDH_ID", SqlDbType.Int).Value = intVEHSHEDH_ID
                cmd.Parameters.Add("@VEHSHEDL_ID", SqlDbType.Int).Value = intVEHSHEDL_ID
                cmd.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                cmd.Parameters.Add("@CRYSTAL_ID", SqlDbType.Int).Value = intCRYSTAL_ID
                cmd.Parameters.Add("@VEHDATES_ID", SqlDbType.Int).Value = intVEHDATES_ID
                ' This name is lower case both here and in the SQL text; keep the two spellings
                ' identical when editing, since the binding is by name.
                cmd.Parameters.Add("@codes_id", SqlDbType.Int).Value = intcodes_id
                cmd.Parameters.Add("@BRANCHH_ID", SqlDbType.Int).Value = intBRANCHH_ID
                cmd.Parameters.Add("@BRANCHL_ID", SqlDbType.Int).Value = intBRANCHL_ID
                cmd.Parameters.Add("@WRECKH_ID", SqlDbType.Int).Value = intWRECKH_ID
                cmd.Parameters.Add("@WRECKL_ID", SqlDbType.Int).Value = intWRECKL_ID
                cmd.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                cmd.Parameters.Add("@WRECKTRL_ID", SqlDbType.Int).Value = intWRECKTRL_ID
                cmd.Parameters.Add("@GLDISSEC_ID", SqlDbType.Int).Value = intGLDISSEC_ID
                cmd.Parameters.Add("@PROSPECT_ID", SqlDbType.Int).Value = intPROSPECT_ID
                cmd.Parameters.Add("@PROSCALL_ID", SqlDbType.Int).Value = intPROSCALL_ID
                cmd.Parameters.Add("@PAYNAME_ID", SqlDbType.Int).Value = intPAYNAME_ID
                cmd.Parameters.Add("@PAYDEDUC_ID", SqlDbType.Int).Value = intPAYDEDUC_ID
                cmd.Parameters.Add("@PAYSUPER_ID", SqlDbType.Int).Value = intPAYSUPER_ID
                cmd.Parameters.Add("@PAYENT_ID", SqlDbType.Int).Value = intPAYENT_ID
                cmd.Parameters.Add("@PAYWAGES_ID", SqlDbType.Int).Value = intPAYWAGES_ID
                cmd.Parameters.Add("@PAYSUPSE_ID", SqlDbType.Int).Value = intPAYSUPSE_ID
                cmd.Parameters.Add("@PAYROLLH_ID", SqlDbType.Int).Value = intPAYROLLH_ID
                cmd.Parameters.Add("@PAYROLLL_ID", SqlDbType.Int).Value = intPAYROLLL_ID
                cmd.Parameters.Add("@PAYROLLI_ID", SqlDbType.Int).Value = intPAYROLLI_ID
                cmd.Parameters.Add("@WARRANTH_ID", SqlDbType.Int).Value = intWARRANTH_ID
                cmd.Parameters.Add("@SUPPORT_ID", SqlDbType.Int).Value = intSUPPORT_ID
                cmd.Parameters.Add("@SUPPEVNT_ID", SqlDbType.Int).Value = intSUPPEVNT_ID
                cmd.Parameters.Add("@SUPSOLN_ID", SqlDbType.Int).Value = intSUPSOLN_ID
                cmd.Parameters.Add("@PAYWORK_ID", SqlDbType.Int).Value = intPAYWORK_ID
                cmd.Parameters.Add("@PAYHOUR_ID", SqlDbType.Int).Value = intPAYHOUR_ID
                cmd.Parameters.Add("@PAYAUTHH_ID", SqlDbType.Int).Value = intPAYAUTHH_ID
                cmd.Parameters.Add("@PAYAUTHL_ID", SqlDbType.Int).Value = intPAYAUTHL_ID
                cmd.Parameters.Add("@PRODCAT_ID", SqlDbType.Int).Value = intPRODCAT_ID
                cmd.Parameters.Add("@VML_ID", SqlDbType.Int).Value = intVML_ID

                ' The affected-row count returned by ExecuteNonQuery is discarded, so the caller
                ' cannot tell whether any row was changed.
                cmd.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' A bare Throw re-raises the abort with its own type and stack trace, so it is not
            ' hidden inside the ApplicationException below. This handler must stay before the
            ' general one, because VB tries Catch clauses in order and the general clause would
            ' otherwise take it.
            Throw

        Catch ex As Exception

            ' Any other error, such as a SqlException from the server or an
            ' InvalidOperationException from a closed connection, becomes an ApplicationException
            ' whose message is the fixed prefix followed by the original message. The original
            ' stays reachable as InnerException, so a caller that needs, for example, the SQL
            ' error number must look there.
            Throw New ApplicationException _
                      ( _
                        "clsDbIDSYS.Update: Error updating record in table ""IDSYS"": " _
                        & ex.Message _
                        , ex _
                      )

        End Try

    End Sub

    Friend Overloads Shared _
        Sub Update _
            ( _
              ByVal scConnection As SqlConnection _
              , ByVal ParamArray aspParams() As SqlParameter _
            )

        Dim strSQL As String
        ' Collects one "[column] = @param" fragment per parameter, in the order the parameters
        ' were given, for joining into the SET list.
        Dim aliParamText As New List(Of String)

        Try

            ' If the whole array is passed as Nothing, or one of its elements is Nothing, reading
            ' it here raises a NullReferenceException, which the general handler wraps like any
            ' other error.
            For Each spCurrent As SqlParameter In aspParams

                ' The leading '@' is required because the same name serves as the placeholder in
                ' the SQL text and, once trimmed, as the column name. Without it the fragment
                ' would read [X] = X and assign the column to itself.
                If Not spCurrent.ParameterName.StartsWith("@") Then

                    ' This exception is thrown inside the Try, so the general handler below
                    ' catches and wraps it again. Callers see the "Error updating record" prefix
                    ' followed by this text, with this exception as the InnerException.
                    Throw New ApplicationException _
                        ( _
                            "Parameter name missing leading '@'. Parameter: " _
                            & spCurrent.ParameterName _
                        )

                End If

                ' TrimStart removes every leading '@', so a name such as @@TILL_ID still yields
                ' the column [TILL_ID] while the placeholder keeps both characters. The square
                ' brackets quote the column name as an identifier.
                aliParamText.Add _
                    ( _
                        "[" & spCurrent.ParameterName.TrimStart("@") & "]" _
                        & " = " _
                      & spCurrent.ParameterName _
                    )

            Next

            ' Two parameters with the same name put the same column twice in the SET list, which
            ' SQL Server rejects. With no parameters at all, the text ends right after SET and
            ' also fails to parse, so an empty call raises the wrapped ApplicationException rather
            ' than doing nothing.
            strSQL = "UPDATE [IDSYS] SET " & String.Join(", ", aliParamText.ToArray()) & ""

            ' As in the first overload, the connection must already be open, is not closed here,
            ' and a pending local transaction on it makes execution fail because the command has
            ' none assigned.
            Using cmd As New SqlCommand _
                      ( _
                        strSQL _
                        , scConnection _
                      )

                ' AddRange attaches the caller's own SqlParameter objects rather than copies. A
                ' parameter already held by another command's collection is refused with an
                ' ArgumentException, so each call needs parameter objects that are not attached
                ' elsewhere.
                cmd.Parameters.AddRange(aspParams)
                ' As above, the number of rows changed is neither checked nor returned.
                cmd.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' Rethrown unchanged for the same reason as in the first overload, and for the same
            ' reason this handler must come before the general one.
            Throw

        Catch ex As Exception

            ' This wrapping is identical to the first overload's, so both overloads report
            ' failures with the same message prefix, and a caller cannot tell from the message
            ' which overload failed.
            Throw New ApplicationException _
                        ( _
                        "clsDbIDSYS.Update: Error updating record in table ""IDSYS"": " _
                        & ex.Message _
                        , ex _
                        )

        End Try

    End Sub

End Class
