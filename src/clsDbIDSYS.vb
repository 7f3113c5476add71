' Writes one row to the IDSYS table of a SQL Server database through ADO.NET. Its single shared
' method takes every column value as an Integer and binds each one to a named parameter of a fixed
' INSERT statement. It then runs that statement on a new connection built from the global
' connection string. No state is kept between calls, because the connection and the command are
' created and disposed inside each call. Failures other than a thread abort reach the caller as an
' ApplicationException that names the method and the table and carries the original error as its
' inner exception.
Partial Friend NotInheritable Class clsDbIDSYS

    ''' <summary>
    ''' Each argument feeds the column whose name follows the "int" prefix, so the signature, the
    ''' column list, the VALUES list and the Add calls below must all be edited together when a
    ''' column is added or removed. Every argument is a VB Integer value type, so this method can
    ''' never write NULL to any column. A caller wanting "no id" must pass a number such as 0, and 0
    ''' is stored. Nothing is returned, and success means only that no exception was raised.
    ''' </summary>
    Friend Shared Sub Insert(ByVal intRECNUM As Integer, ByVal intPRODUCT_ID As Integer, ByVal intPROMOH_ID As Integer, ByVal intPRODGRP_ID As Integer, ByVal intPAYTYPES_ID As Integer, ByVal intSALESMAN_ID As Integer, ByVal intSHIFTH_ID As Integer, ByVal intTILL_ID As Integer, ByVal intDEPOSITS_ID As Integer, ByVal intECMAKE_ID As Integer, ByVal intECMODEL_ID As Integer, ByVal intECGROUP_ID As Integer, ByVal intECITEM_ID As Integer, ByVal intORDERH_ID As Integer, ByVal intORDERL_ID As Integer, ByVal intTAXTYPE_ID As Integer, ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, ByVal intACCOUNT_ID As Integer, ByVal intCONTACT_ID As Integer, ByVal intMATRIXH_ID As Integer, ByVal intMATRIXI_ID As Integer, ByVal intACMATRIX_ID As Integer, ByVal intGLCHART_ID As Integer, ByVal intGLTRAN_ID As Integer, ByVal intSTDJNLG_ID As Integer, ByVal intSTDJNLH_ID As Integer, ByVal intSTDJNL_ID As Integer, ByVal intTRANSB_ID As Integer, ByVal intTRANSH_ID As Integer, ByVal intTRANSL_ID As Integer, ByVal intJOURNALH_ID As Integer, ByVal intJOURNAL_ID As Integer, ByVal intGLGROUP_ID As Integer, ByVal intDEPT_ID As Integer, ByVal intFRANCHIS_ID As Integer, ByVal intBANK_ID As Integer, ByVal intBANK_FEE_ID As Integer, ByVal intBANRECH_ID As Integer, ByVal intBANKRECL_ID As Integer, ByVal intVEHICLE_ID As Integer, ByVal intPLGROUP_ID As Integer, ByVal intCHQ_DEP_ID As Integer, ByVal intACGROUP_ID As Integer, ByVal intACAREA_ID As Integer, ByVal intCOURIER_ID As Integer, ByVal intMESSAGES_ID As Integer, ByVal intBANK_DEP_ID As Integer, ByVal intBANKRECO_ID As Integer, ByVal intPAYEE_ID As Integer, ByVal intSALETYPE_ID As Integer, ByVal intMECHANIC_ID As Integer, ByVal intKIT_ID As Integer, ByVal intSHOCK_ID As Integer, ByVal intVEHGROUP_ID As Integer, ByVal intGSTTRANS_ID As Integer, ByVal intFORMS_ID As Integer, ByVal intVHQUOTE_ID As Integer, ByVal intVHQUOTEL_ID As Integer, ByVal intIMPORT_ID As Integer, ByVal intORDERNUM_ID As Integer, ByVal intFACTORY_ID As Integer, ByVal intACSEARCH_ID As Integer, ByVal intHOLDENVIN_ID As Integer, ByVal intVEHSHEDH_ID As Integer, ByVal intVEHSHEDL_ID As Integer, ByVal intPRODDTL_ID As Integer, ByVal intCRYSTAL_ID As Integer, ByVal intVEHDATES_ID As Integer, ByVal intcodes_id As Integer, ByVal intBRANCHH_ID As Integer, ByVal intBRANCHL_ID As Integer, ByVal intWRECKH_ID As Integer, ByVal intWRECKL_ID As Integer, ByVal intWRECKTRH_ID As Integer, ByVal intWRECKTRL_ID As Integer, ByVal intGLDISSEC_ID As Integer, ByVal intPROSPECT_ID As Integer, ByVal intPROSCALL_ID As Integer, ByVal intPAYNAME_ID As Integer, ByVal intPAYDEDUC_ID As Integer, ByVal intPAYSUPER_ID As Integer, ByVal intPAYENT_ID As Integer, ByVal intPAYWAGES_ID As Integer, ByVal intPAYSUPSE_ID As Integer, ByVal intPAYROLLH_ID As Integer, ByVal intPAYROLLL_ID As Integer, ByVal intPAYROLLI_ID As Integer, ByVal intWARRANTH_ID As Integer, ByVal intSUPPORT_ID As Integer, ByVal intSUPPEVNT_ID As Integer, ByVal intSUPSOLN_ID As Integer, ByVal intPAYWORK_ID As Integer, ByVal intPAYHOUR_ID As Integer, ByVal intPAYAUTHH_ID As Integer, ByVal intPAYAUTHL_ID As Integer, ByVal intPRODCAT_ID As Integer, ByVal intVML_ID As Integer)
        ' The Try also covers creating and opening the connection, so an unreachable server or a
        ' bad connection string ends in the same wrapped exception as a failed insert.
        Try
            ' Identifiers are bracketed so that names are taken literally as column names. SQL
            ' Server binds @placeholders to command parameters by name, not by position. The order
            ' of the Add calls therefore does not matter, but each placeholder here needs an Add
            ' with the same name, or the server rejects the batch because the variable is not
            ' declared. Values travel as typed parameters rather than as text joined into the SQL,
            ' so no quoting or escaping of the numbers is needed.
            Dim sqlsql As String = "INSERT INTO [IDSYS] ([RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID]) VALUES (@RECNUM, @PRODUCT_ID, @PROMOH_ID, @PRODGRP_ID, @PAYTYPES_ID, @SALESMAN_ID, @SHIFTH_ID, @TILL_ID, @DEPOSITS_ID, @ECMAKE_ID, @ECMODEL_ID, @ECGROUP_ID, @ECITEM_ID, @ORDERH_ID, @ORDERL_ID, @TAXTYPE_ID, @COMPANY_ID, @BRANCH_ID, @ACCOUNT_ID, @CONTACT_ID, @MATRIXH_ID, @MATRIXI_ID, @ACMATRIX_ID, @GLCHART_ID, @GLTRAN_ID, @STDJNLG_ID, @STDJNLH_ID, @STDJNL_ID, @TRANSB_ID, @TRANSH_ID, @TRANSL_ID, @JOURNALH_ID, @JOURNAL_ID, @GLGROUP_ID, @DEPT_ID, @FRANCHIS_ID, @BANK_ID, @BANK_FEE_ID, @BANRECH_ID, @BANKRECL_ID, @VEHICLE_ID, @PLGROUP_ID, @CHQ_DEP_ID, @ACGROUP_ID, @ACAREA_ID, @COURIER_ID, @MESSAGES_ID, @BANK_DEP_ID, @BANKRECO_ID, @PAYEE_ID, @SALETYPE_ID, @MECHANIC_ID, @KIT_ID, @SHOCK_ID, @VEHGROUP_ID, @GSTTRANS_ID, @FORMS_ID, @VHQUOTE_ID, @VHQUOTEL_ID, @IMPORT_ID, @ORDERNUM_ID, @FACTORY_ID, @ACSEARCH_ID, @HOLDENVIN_ID, @VEHSHEDH_ID, @VEHSHEDL_ID, @PRODDTL_ID, @CRYSTAL_ID, @VEHDATES_ID, @codes_id, @BRANCHH_ID, @BRANCHL_ID, @WRECKH_ID, @WRECKL_ID, @WRECKTRH_ID, @WRECKTRL_ID, @GLDISSEC_ID, @PROSPECT_ID, @PROSCALL_ID, @PAYNAME_ID, @PAYDEDUC_ID, @PAYSUPER_ID, @PAYENT_ID, @PAYWAGES_ID, @PAYSUPSE_ID, @PAYROLLH_ID, @PAYROLLL_ID, @PAYROLLI_ID, @WARRANTH_ID, @SUPPORT_ID, @SUPPEVNT_ID, @SUPSOLN_ID, @PAYWORK_ID, @PAYHOUR_ID, @PAYAUTHH_ID, @PAYAUTHL_ID, @PRODCAT_ID, @VML_ID)"

            ' A new connection is made on every call and never shared with other callers. The
            ' Using block disposes it even when Open, the parameter setup or the execution throws.
            Using sqlConn As New SqlClient.SqlConnection(g_strConnectionString)
                ' The connection is opened before the command is built. If Open fails, no
                ' parameters are created and the catch below wraps the error.
                sqlConn.Open()
                ' The command is tied to this open connection and is disposed at its End Using,
                ' before the connection is closed.
                Using sqlCmd As New SqlClient.SqlCommand(sqlsql, sqlConn)

                    ' Each parameter is declared explicitly as SqlDbType.Int, a 32-bit signed
                    ' integer with the same range as a VB Integer, from -2147483648 to 2147483647.
                    ' Any argument therefore fits without client-side conversion or overflow.
                    ' Whether the server accepts a value such as a negative number depends on the
                    ' IDSYS column's own type and constraints, which this code does not check.
                    sqlCmd.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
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
                    ' This one name is lowercase in the signature, the column list, the VALUES
                    ' list and here. Keep the spelling identical in all four places when editing.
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
                    sqlCmd.Parameters.Add("@PRODCAT_ID", SqlDbType.Int).Value = intPRODCAT_ID
                    ' This is the last binding. At this point the parameter collection holds one
                    ' entry for each Add above, and it must cover every placeholder in the VALUES
                    ' list.
                    sqlCmd.Parameters.Add("@VML_ID", SqlDbType.Int).Value = intVML_ID

                    ' ExecuteNonQuery returns the number of rows affected, and that result is
                    ' discarded here. The command is a single INSERT with no explicit transaction,
                    ' so the row is either written whole or not at all, and the caller has no
                    ' partial row to clean up on failure.
                    sqlCmd.ExecuteNonQuery()
                End Using

                ' This explicitly closes the connection before the Using block disposes it. With
                ' SqlClient's default pooling, closing hands the physical connection back to the
                ' pool for the next call. If an exception skips this line, the Using disposal
                ' still releases the connection.
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException derives from Exception, so without this clause the general
            ' handler below would wrap it in an ApplicationException. Rethrowing it with a bare
            ' Throw keeps its type and its original stack trace, so code that handles thread
            ' aborts still recognises it.
            Throw
        Catch ex As Exception
            ' Any other failure is replaced by an ApplicationException whose message is the fixed
            ' prefix followed by the original text. In the VB literal, the doubled quotes produce
            ' single quote marks, so the message reads clsDbIDSYS.Insert: Error inserting record
            ' to table "IDSYS": followed by, for example, a server's constraint-violation message.
            ' The original exception is passed as InnerException. A caller that wants the
            ' SqlException and its error number must therefore read InnerException, because a
            ' Catch for SqlException placed around this call will not match.
            Throw New System.ApplicationException("clsDbIDSYS.Insert: Error inserting record to table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Sub

End Class
