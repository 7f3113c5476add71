' Writes values into the IDSYS table in two ways that share one connection-and-error pattern. The
' first Update overload takes one Integer per column and sets every listed column, RECNUM
' included, from a fixed parameterized statement. The second builds the SET list at run time from
' the SqlParameter objects the caller passes, so only those columns change. Both open a new
' SqlConnection from g_strConnectionString and run one ExecuteNonQuery. Both let
' ThreadAbortException pass through unchanged and wrap every other failure in an
' ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbIDSYS

    ''' <summary>
    ''' Update existing record data in table "IDSYS"
    ''' </summary>
    Friend Overloads Shared Sub Update(ByVal intRECNUM As Integer,
            ByVal intPRODUCT_ID As Integer,
            ByVal intPROMOH_ID As Integer,
            ByVal intPRODGRP_ID As Integer,
            ByVal intPAYTYPES_ID As Integer,
            ByVal intSALESMAN_ID As Integer,
            ByVal intSHIFTH_ID As Integer,
            ByVal intTILL_ID As Integer,
            ByVal intDEPOSITS_ID As Integer,
            ByVal intECMAKE_ID As Integer,
            ByVal intECMODEL_ID As Integer,
            ByVal intECGROUP_ID As Integer,
            ByVal intECITEM_ID As Integer,
            ByVal intORDERH_ID As Integer,
            ByVal intORDERL_ID As Integer,
            ByVal intTAXTYPE_ID As Integer,
            ByVal intCOMPANY_ID As Integer,
            ByVal intBRANCH_ID As Integer,
            ByVal intACCOUNT_ID As Integer,
            ByVal intCONTACT_ID As Integer,
            ByVal intMATRIXH_ID As Integer,
            ByVal intMATRIXI_ID As Integer,
            ByVal intACMATRIX_ID As Integer,
            ByVal intGLCHART_ID As Integer,
            ByVal intGLTRAN_ID As Integer,
            ByVal intSTDJNLG_ID As Integer,
            ByVal intSTDJNLH_ID As Integer,
            ByVal intSTDJNL_ID As Integer,
            ByVal intTRANSB_ID As Integer,
            ByVal intTRANSH_ID As Integer,
            ByVal intTRANSL_ID As Integer,
            ByVal intJOURNALH_ID As Integer,
            ByVal intJOURNAL_ID As Integer,
            ByVal intGLGROUP_ID As Integer,
            ByVal intDEPT_ID As Integer,
            ByVal intFRANCHIS_ID As Integer,
            ByVal intBANK_ID As Integer,
            ByVal intBANK_FEE_ID As Integer,
            ByVal intBANRECH_ID As Integer,
            ByVal intBANKRECL_ID As Integer,
            ByVal intVEHICLE_ID As Integer,
            ByVal intPLGROUP_ID As Integer,
            ByVal intCHQ_DEP_ID As Integer,
            ByVal intACGROUP_ID As Integer,
            ByVal intACAREA_ID As Integer,
            ByVal intCOURIER_ID As Integer,
            ByVal intMESSAGES_ID As Integer,
            ByVal intBANK_DEP_ID As Integer,
            ByVal intBANKRECO_ID As Integer,
            ByVal intPAYEE_ID As Integer,
            ByVal intSALETYPE_ID As Integer,
            ByVal intMECHANIC_ID As Integer,
            ByVal intKIT_ID As Integer,
            ByVal intSHOCK_ID As Integer,
            ByVal intVEHGROUP_ID As Integer,
            ByVal intGSTTRANS_ID As Integer,
            ByVal intFORMS_ID As Integer,
            ByVal intVHQUOTE_ID As Integer,
            ByVal intVHQUOTEL_ID As Integer,
            ByVal intIMPORT_ID As Integer,
            ByVal intORDERNUM_ID As Integer,
            ByVal intFACTORY_ID As Integer,
            ByVal intACSEARCH_ID As Integer,
            ByVal intHOLDENVIN_ID As Integer,
            ByVal intVEHSHEDH_ID As Integer,
            ByVal intVEHSHEDL_ID As Integer,
            ByVal intPRODDTL_ID As Integer,
            ByVal intCRYSTAL_ID As Integer,
            ByVal intVEHDATES_ID As Integer,
            ByVal intcodes_id As Integer,
            ByVal intBRANCHH_ID As Integer,
            ByVal intBRANCHL_ID As Integer,
            ByVal intWRECKH_ID As Integer,
            ByVal intWRECKL_ID As Integer,
            ByVal intWRECKTRH_ID As Integer,
            ByVal intWRECKTRL_ID As Integer,
            ByVal intGLDISSEC_ID As Integer,
            ByVal intPROSPECT_ID As Integer,
            ByVal intPROSCALL_ID As Integer,
            ByVal intPAYNAME_ID As Integer,
            ByVal intPAYDEDUC_ID As Integer,
            ByVal intPAYSUPER_ID As Integer,
            ByVal intPAYENT_ID As Integer,
            ByVal intPAYWAGES_ID As Integer,
            ByVal intPAYSUPSE_ID As Integer,
            ByVal intPAYROLLH_ID As Integer,
            ByVal intPAYROLLL_ID As Integer,
            ByVal intPAYROLLI_ID As Integer,
            ByVal intWARRANTH_ID As Integer,
            ByVal intSUPPORT_ID As Integer,
            ByVal intSUPPEVNT_ID As Integer,
            ByVal intSUPSOLN_ID As Integer,
            ByVal intPAYWORK_ID As Integer,
            ByVal intPAYHOUR_ID As Integer,
            ByVal intPAYAUTHH_ID As Integer,
            ByVal intPAYAUTHL_ID As Integer,
    ByVal intPRODCAT_ID As Integer,
    ByVal intVML_ID As Integer
      )

        ' Everything from opening the connection to executing the command sits inside this Try. A
        ' failed Open, a bad parameter value or a server error therefore reaches the Catch blocks
        ' below rather than going straight to the caller.
        Try
            ' The statement has no WHERE clause, so the values land on every row IDSYS holds.
            ' RECNUM is in the SET list too and is overwritten like any other column. Each @name
            ' here needs a matching Parameters.Add below with the same spelling. If one is left
            ' out, SQL Server rejects the batch for an undeclared variable, and the generic Catch
            ' wraps that error.
            Const strSQL As String = "UPDATE [IDSYS] SET [RECNUM] = @RECNUM, [PRODUCT_ID] = @PRODUCT_ID, [PROMOH_ID] = @PROMOH_ID, [PRODGRP_ID] = @PRODGRP_ID, [PAYTYPES_ID] = @PAYTYPES_ID, [SALESMAN_ID] = @SALESMAN_ID, [SHIFTH_ID] = @SHIFTH_ID, [TILL_ID] = @TILL_ID, [DEPOSITS_ID] = @DEPOSITS_ID, [ECMAKE_ID] = @ECMAKE_ID, [ECMODEL_ID] = @ECMODEL_ID, [ECGROUP_ID] = @ECGROUP_ID, [ECITEM_ID] = @ECITEM_ID, [ORDERH_ID] = @ORDERH_ID, [ORDERL_ID] = @ORDERL_ID, [TAXTYPE_ID] = @TAXTYPE_ID, [COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, [ACCOUNT_ID] = @ACCOUNT_ID, [CONTACT_ID] = @CONTACT_ID, [MATRIXH_ID] = @MATRIXH_ID, [MATRIXI_ID] = @MATRIXI_ID, [ACMATRIX_ID] = @ACMATRIX_ID, [GLCHART_ID] = @GLCHART_ID, [GLTRAN_ID] = @GLTRAN_ID, [STDJNLG_ID] = @STDJNLG_ID, [STDJNLH_ID] = @STDJNLH_ID, [STDJNL_ID] = @STDJNL_ID, [TRANSB_ID] = @TRANSB_ID, [TRANSH_ID] = @TRANSH_ID, [TRANSL_ID] = @TRANSL_ID, [JOURNALH_ID] = @JOURNALH_ID, [JOURNAL_ID] = @JOURNAL_ID, [GLGROUP_ID] = @GLGROUP_ID, [DEPT_ID] = @DEPT_ID, [FRANCHIS_ID] = @FRANCHIS_ID, [BANK_ID] = @BANK_ID, [BANK_FEE_ID] = @BANK_FEE_ID, [BANRECH_ID] = @BANRECH_ID, [BANKRECL_ID] = @BANKRECL_ID, [VEHICLE_ID] = @VEHICLE_ID, [PLGROUP_ID] = @PLGROUP_ID, [CHQ_DEP_ID] = @CHQ_DEP_ID, [ACGROUP_ID] = @ACGROUP_ID, [ACAREA_ID] = @ACAREA_ID, [COURIER_ID] = @COURIER_ID, [MESSAGES_ID] = @MESSAGES_ID, [BANK_DEP_ID] = @BANK_DEP_ID, [BANKRECO_ID] = @BANKRECO_ID, [PAYEE_ID] = @PAYEE_ID, [SALETYPE_ID] = @SALETYPE_ID, [MECHANIC_ID] = @MECHANIC_ID, [KIT_ID] = @KIT_ID, [SHOCK_ID] = @SHOCK_ID, [VEHGROUP_ID] = @VEHGROUP_ID, [GSTTRANS_ID] = @GSTTRANS_ID, [FORMS_ID] = @FORMS_ID, [VHQUOTE_ID] = @VHQUOTE_ID, [VHQUOTEL_ID] = @VHQUOTEL_ID, [IMPORT_ID] = @IMPORT_ID, [ORDERNUM_ID] = @ORDERNUM_ID, [FACTORY_ID] = @FACTORY_ID, [ACSEARCH_ID] = @ACSEARCH_ID, [HOLDENVIN_ID] = @HOLDENVIN_ID, [VEHSHEDH_ID] = @VEHSHEDH_ID, [VEHSHEDL_ID] = @VEHSHEDL_ID, [PRODDTL_ID] = @PRODDTL_ID, [CRYSTAL_ID] = @CRYSTAL_ID, [VEHDATES_ID] = @VEHDATES_ID, [codes_id] = @codes_id, [BRANCHH_ID] = @BRANCHH_ID, [BRANCHL_ID] = @BRANCHL_ID, [WRECKH_ID] = @WRECKH_ID, [WRECKL_ID] = @WRECKL_ID, [WRECKTRH_ID] = @WRECKTRH_ID, [WRECKTRL_ID] = @WRECKTRL_ID, [GLDISSEC_ID] = @GLDISSEC_ID, [PROSPECT_ID] = @PROSPECT_ID, [PROSCALL_ID] = @PROSCALL_ID, [PAYNAME_ID] = @PAYNAME_ID, [PAYDEDUC_ID] = @PAYDEDUC_ID, [PAYSUPER_ID] = @PAYSUPER_ID, [PAYENT_ID] = @PAYENT_ID, [PAYWAGES_ID] = @PAYWAGES_ID, [PAYSUPSE_ID] = @PAYSUPSE_ID, [PAYROLLH_ID] = @PAYROLLH_ID, [PAYROLLL_ID] = @PAYROLLL_ID, [PAYROLLI_ID] = @PAYROLLI_ID, [WARRANTH_ID] = @WARRANTH_ID, [SUPPORT_ID] = @SUPPORT_ID, [SUPPEVNT_ID] = @SUPPEVNT_ID, [SUPSOLN_ID] = @SUPSOLN_ID, [PAYWORK_ID] = @PAYWORK_ID, [PAYHOUR_ID] = @PAYHOUR_ID, [PAYAUTHH_ID] = @PAYAUTHH_ID, [PAYAUTHL_ID] = @PAYAUTHL_ID, [PRODCAT_ID] = @PRODCAT_ID, [VML_ID] = @VML_ID"

            ' A new connection is made on each call, and End Using closes and disposes it even
            ' when an exception leaves the block early.
            Using sqlConn As New SqlConnection(g_strConnectionString)
                ' The connection is opened before the command is built, so a bad connection string
                ' or an unreachable server fails here.
                sqlConn.Open()

                ' The command is bound to the open connection. Its parameters are named, so
                ' SqlClient matches them to the text by name, and the Add calls below need not
                ' follow the order of the SET list.
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)
                    ' Add parameters and values
                    sqlCmd.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    ' Every parameter is declared as SqlDbType.Int and given an Integer, so this
                    ' overload cannot set a column to NULL. Passing 0 stores 0.
                    sqlCmd.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                    sqlCmd.Parameters.Add("@PROMOH_ID", SqlDbType.Int).Value = intPROMOH_ID
                    sqlCmd.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
                    sqlCmd.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
                    sqlCmd.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
                    sqlCmd.Parameters.Add("@SHIFTH_ID", SqlDbType.Int).Value = intSHIFTH_ID
                    sqlCmd.Parameters.Add("@TILL_ID", SqlDbType.Int).Value = intTILL_ID
                    sqlCmd.Parameters.Add("@DEPOSITS_ID", SqlDbType.Int).Value = intDEPOSITS_ID
                    sqlCmd.Parameters.Add("@ECMAKE_ID", SqlDbType.Int).Value = intECMAKE_ID
                    sqlCmd.Parameters.Add("@ECMODEL_ID", SqlDbType.Int).Value = intECMODEL_ID
                    sqlCmd.Parameters.Add("@ECGROUP_ID", SqlDbType.Int).Value = intECGROUP_ID
                    sqlCmd.Parameters.Add("@ECITEM_ID", SqlDbType.Int).Value = intECITEM_ID
                    sqlCmd.Parameters.Add("@ORDERH_ID", SqlDbType.Int).Value = intORDERH_ID
                    sqlCmd.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                    sqlCmd.Parameters.Add("@TAXTYPE_ID", SqlDbType.Int).Value = intTAXTYPE_ID
                    sqlCmd.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    sqlCmd.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    sqlCmd.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                    sqlCmd.Parameters.Add("@CONTACT_ID", SqlDbType.Int).Value = intCONTACT_ID
                    sqlCmd.Parameters.Add("@MATRIXH_ID", SqlDbType.Int).Value = intMATRIXH_ID
                    sqlCmd.Parameters.Add("@MATRIXI_ID", SqlDbType.Int).Value = intMATRIXI_ID
                    sqlCmd.Parameters.Add("@ACMATRIX_ID", SqlDbType.Int).Value = intACMATRIX_ID
                    sqlCmd.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    sqlCmd.Parameters.Add("@GLTRAN_ID", SqlDbType.Int).Value = intGLTRAN_ID
                    sqlCmd.Parameters.Add("@STDJNLG_ID", SqlDbType.Int).Value = intSTDJNLG_ID
                    sqlCmd.Parameters.Add("@STDJNLH_ID", SqlDbType.Int).Value = intSTDJNLH_ID
                    sqlCmd.Parameters.Add("@STDJNL_ID", SqlDbType.Int).Value = intSTDJNL_ID
                    sqlCmd.Parameters.Add("@TRANSB_ID", SqlDbType.Int).Value = intTRANSB_ID
                    sqlCmd.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                    sqlCmd.Parameters.Add("@TRANSL_ID", SqlDbType.Int).Value = intTRANSL_ID
                    sqlCmd.Parameters.Add("@JOURNALH_ID", SqlDbType.Int).Value = intJOURNALH_ID
                    sqlCmd.Parameters.Add("@JOURNAL_ID", SqlDbType.Int).Value = intJOURNAL_ID
                    sqlCmd.Parameters.Add("@GLGROUP_ID", SqlDbType.Int).Value = intGLGROUP_ID
                    sqlCmd.Parameters.Add("@DEPT_ID", SqlDbType.Int).Value = intDEPT_ID
                    sqlCmd.Parameters.Add("@FRANCHIS_ID", SqlDbType.Int).Value = intFRANCHIS_ID
                    sqlCmd.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
                    sqlCmd.Parameters.Add("@BANK_FEE_ID", SqlDbType.Int).Value = intBANK_FEE_ID
                    sqlCmd.Parameters.Add("@BANRECH_ID", SqlDbType.Int).Value = intBANRECH_ID
                    sqlCmd.Parameters.Add("@BANKRECL_ID", SqlDbType.Int).Value = intBANKRECL_ID
                    sqlCmd.Parameters.Add("@VEHICLE_ID", SqlDbType.Int).Value = intVEHICLE_ID
                    sqlCmd.Parameters.Add("@PLGROUP_ID", SqlDbType.Int).Value = intPLGROUP_ID
                    sqlCmd.Parameters.Add("@CHQ_DEP_ID", SqlDbType.Int).Value = intCHQ_DEP_ID
                    sqlCmd.Parameters.Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID
                    sqlCmd.Parameters.Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                    sqlCmd.Parameters.Add("@COURIER_ID", SqlDbType.Int).Value = intCOURIER_ID
                    sqlCmd.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
                    sqlCmd.Parameters.Add("@BANK_DEP_ID", SqlDbType.Int).Value = intBANK_DEP_ID
                    sqlCmd.Parameters.Add("@BANKRECO_ID", SqlDbType.Int).Value = intBANKRECO_ID
                    sqlCmd.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
                    sqlCmd.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    sqlCmd.Parameters.Add("@MECHANIC_ID", SqlDbType.Int).Value = intMECHANIC_ID
                    sqlCmd.Parameters.Add("@KIT_ID", SqlDbType.Int).Value = intKIT_ID
                    sqlCmd.Parameters.Add("@SHOCK_ID", SqlDbType.Int).Value = intSHOCK_ID
                    sqlCmd.Parameters.Add("@VEHGROUP_ID", SqlDbType.Int).Value = intVEHGROUP_ID
                    sqlCmd.Parameters.Add("@GSTTRANS_ID", SqlDbType.Int).Value = intGSTTRANS_ID
                    sqlCmd.Parameters.Add("@FORMS_ID", SqlDbType.Int).Value = intFORMS_ID
                    sqlCmd.Parameters.Add("@VHQUOTE_ID", SqlDbType.Int).Value = intVHQUOTE_ID
                    sqlCmd.Parameters.Add("@VHQUOTEL_ID", SqlDbType.Int).Value = intVHQUOTEL_ID
                    sqlCmd.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
                    sqlCmd.Parameters.Add("@ORDERNUM_ID", SqlDbType.Int).Value = intORDERNUM_ID
                    sqlCmd.Parameters.Add("@FACTORY_ID", SqlDbType.Int).Value = intFACTORY_ID
                    sqlCmd.Parameters.Add("@ACSEARCH_ID", SqlDbType.Int).Value = intACSEARCH_ID
                    sqlCmd.Parameters.Add("@HOLDENVIN_ID", SqlDbType.Int).Value = intHOLDENVIN_ID
                    sqlCmd.Parameters.Add("@VEHSHEDH_ID", SqlDbType.Int).Value = intVEHSHEDH_ID
                    sqlCmd.Parameters.Add("@VEHSHEDL_ID", SqlDbType.Int).Value = intVEHSHEDL_ID
                    sqlCmd.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                    sqlCmd.Parameters.Add("@CRYSTAL_ID", SqlDbType.Int).Value = intCRYSTAL_ID
                    sqlCmd.Parameters.Add("@VEHDATES_ID", SqlDbType.Int).Value = intVEHDATES_ID
                    ' This name is spelled in lower case exactly as in the SET list and the column
                    ' [codes_id]. Keep all three spellings in step if the column is renamed.
                    sqlCmd.Parameters.Add("@codes_id", SqlDbType.Int).Value = intcodes_id
                    sqlCmd.Parameters.Add("@BRANCHH_ID", SqlDbType.Int).Value = intBRANCHH_ID
                    sqlCmd.Parameters.Add("@BRANCHL_ID", SqlDbType.Int).Value = intBRANCHL_ID
                    sqlCmd.Parameters.Add("@WRECKH_ID", SqlDbType.Int).Value = intWRECKH_ID
                    sqlCmd.Parameters.Add("@WRECKL_ID", SqlDbType.Int).Value = intWRECKL_ID
                    sqlCmd.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                    sqlCmd.Parameters.Add("@WRECKTRL_ID", SqlDbType.Int).Value = intWRECKTRL_ID
                    sqlCmd.Parameters.Add("@GLDISSEC_ID", SqlDbType.Int).Value = intGLDISSEC_ID
                    sqlCmd.Parameters.Add("@PROSPECT_ID", SqlDbType.Int).Value = intPROSPECT_ID
                    sqlCmd.Parameters.Add("@PROSCALL_ID", SqlDbType.Int).Value = intPROSCALL_ID
                    sqlCmd.Parameters.Add("@PAYNAME_ID", SqlDbType.Int).Value = intPAYNAME_ID
                    sqlCmd.Parameters.Add("@PAYDEDUC_ID", SqlDbType.Int).Value = intPAYDEDUC_ID
                    sqlCmd.Parameters.Add("@PAYSUPER_ID", SqlDbType.Int).Value = intPAYSUPER_ID
                    sqlCmd.Parameters.Add("@PAYENT_ID", SqlDbType.Int).Value = intPAYENT_ID
                    sqlCmd.Parameters.Add("@PAYWAGES_ID", SqlDbType.Int).Value = intPAYWAGES_ID
                    sqlCmd.Parameters.Add("@PAYSUPSE_ID", SqlDbType.Int).Value = intPAYSUPSE_ID
                    sqlCmd.Parameters.Add("@PAYROLLH_ID", SqlDbType.Int).Value = intPAYROLLH_ID
                    sqlCmd.Parameters.Add("@PAYROLLL_ID", SqlDbType.Int).Value = intPAYROLLL_ID
                    sqlCmd.Parameters.Add("@PAYROLLI_ID", SqlDbType.Int).Value = intPAYROLLI_ID
                    sqlCmd.Parameters.Add("@WARRANTH_ID", SqlDbType.Int).Value = intWARRANTH_ID
                    sqlCmd.Parameters.Add("@SUPPORT_ID", SqlDbType.Int).Value = intSUPPORT_ID
                    sqlCmd.Parameters.Add("@SUPPEVNT_ID", SqlDbType.Int).Value = intSUPPEVNT_ID
                    sqlCmd.Parameters.Add("@SUPSOLN_ID", SqlDbType.Int).Value = intSUPSOLN_ID
                    sqlCmd.Parameters.Add("@PAYWORK_ID", SqlDbType.Int).Value = intPAYWORK_ID
                    sqlCmd.Parameters.Add("@PAYHOUR_ID", SqlDbType.Int).Value = intPAYHOUR_ID
                    sqlCmd.Parameters.Add("@PAYAUTHH_ID", SqlDbType.Int).Value = intPAYAUTHH_ID
                    sqlCmd.Parameters.Add("@PAYAUTHL_ID", SqlDbType.Int).Value = intPAYAUTHL_ID
                    ' Adding a column to this overload takes three matching edits: a new argument
                    ' in the signature, a "[COL] = @COL" pair in the SET text, and an Add call
                    ' here.
                    sqlCmd.Parameters.Add("@PRODCAT_ID", SqlDbType.Int).Value = intPRODCAT_ID
          sqlCmd.Parameters.Add("@VML_ID", SqlDbType.Int).Value = intVML_ID
          ' This runs the single UPDATE. The affected-row count it returns is discarded, so an
          ' empty table completes with no error and no signal to the caller.
          sqlCmd.ExecuteNonQuery()

                End Using
                ' This closes the connection once the command has been disposed. The enclosing End
                ' Using then disposes it, and closing an already closed connection raises nothing.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it is not turned into an ApplicationException
            ' and the caller sees its own type.
            Throw

        Catch ex As Exception
            ' Every other failure, including a SqlException from Open or ExecuteNonQuery, becomes
            ' an ApplicationException. Its message is the method and table prefix followed by the
            ' original message, so a timeout surfaces as that prefix plus the timeout text. The
            ' original exception stays available as InnerException.
            Throw New ApplicationException("clsDbIDSYS.Update: Error updating record in table ""IDSYS"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Update existing record data in table "IDSYS".
    ''' Parameter names must match the table's column names after prefixing them with the "@" sign.
    ''' </summary>
    Friend Overloads Shared Sub Update(ByVal ParamArray aspParams() As SqlParameter)

        ' The name check and the clause building are inside the Try as well. So the
        ' ApplicationException thrown for a missing '@' is caught by the generic Catch and
        ' rethrown, wrapped, with the method and table prefix added to its message.
        Try
            ' Column = Parameter
            Dim aslstFieldParams As New List(Of String)

            ' Each parameter adds one "[COLUMN] = @COLUMN" fragment, in the order the caller
            ' passed them. The parameter name is the only source of the column name.
            For Each sqlParam As SqlParameter In aspParams
                ' This check runs before anything touches the database, so a name like "BRANCH_ID"
                ' stops the call here with no connection opened. A Nothing element in the array
                ' fails when its ParameterName is read and is wrapped the same way.
                If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                ' TrimStart strips the leading '@' to get the column, which is then bracketed, so
                ' @TILL_ID yields "[TILL_ID] = @TILL_ID". The stripped name must be a real IDSYS
                ' column, or the server reports an invalid column name.
                aslstFieldParams.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)
            Next

            ' As in the other overload there is no WHERE clause, so the chosen columns are written
            ' on every row.
            Const strSQL As String = "UPDATE [IDSYS] SET "
            ' This joins the fragments with commas. For @BRANCH_ID and @TILL_ID the full text
            ' becomes "UPDATE [IDSYS] SET [BRANCH_ID] = @BRANCH_ID, [TILL_ID] = @TILL_ID". With no
            ' parameters the clause is empty and the statement ends at SET, so the server's syntax
            ' error comes back wrapped.
            Dim strUpdateClause As String = String.Join(", ", aslstFieldParams.ToArray)

            ' The connection lifetime matches the fixed overload: one new connection per call,
            ' disposed at End Using on success or failure.
            Using sqlConn As New SqlConnection(g_strConnectionString)
                sqlConn.Open()

                Using sqlCmd As New SqlCommand(strSQL & strUpdateClause, sqlConn)
                    ' The caller's own SqlParameter objects are added, so their declared types,
                    ' sizes and values go to the server as given, including DBNull.Value, which
                    ' the Integer overload cannot send. AddRange refuses a parameter already held
                    ' by another command's collection, so each call needs fresh SqlParameter
                    ' instances.
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' One statement updates all the supplied columns together, and the row count
                    ' is ignored here too.
                    sqlCmd.ExecuteNonQuery()

                End Using
                ' The connection is closed explicitly before the Using disposes it, the same order
                ' as in the fixed overload.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort skips the wrapping below and keeps its own type.
            Throw

        Catch ex As Exception
            ' Everything else is wrapped here, including the missing-'@' ApplicationException from
            ' the loop, which therefore reaches the caller as an ApplicationException nested
            ' inside another one.
            Throw New ApplicationException("clsDbIDSYS.Update: Error updating record in table ""IDSYS"": " & ex.Message, ex)

        End Try

    End Sub

End Class
