Partial Friend NotInheritable Class clsDbIDSYS

    ''' <summary>
    ''' Overwrites every counter column of IDSYS, RECNUM included, in one statement on the caller's
    ''' connection and transaction. The connection must already be open, and committing or rolling
    ''' back is left to the caller. Adding a counter column means changing this signature, the SET
    ''' list, the parameter list below and the SELECT in GetDataRow together.
    ''' </summary>
    Friend Overloads Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, _
        intRECNUM As Integer, _
        intPRODUCT_ID As Integer, _
        intPROMOH_ID As Integer, _
        intPRODGRP_ID As Integer, _
        intPAYTYPES_ID As Integer, _
        intSALESMAN_ID As Integer, _
        intSHIFTH_ID As Integer, _
        intTILL_ID As Integer, _
        intDEPOSITS_ID As Integer, _
        intECMAKE_ID As Integer, _
        intECMODEL_ID As Integer, _
        intECGROUP_ID As Integer, _
        intECITEM_ID As Integer, _
        intORDERH_ID As Integer, _
        intORDERL_ID As Integer, _
        intTAXTYPE_ID As Integer, _
        intCOMPANY_ID As Integer, _
        intBRANCH_ID As Integer, _
        intACCOUNT_ID As Integer, _
        intCONTACT_ID As Integer, _
        intMATRIXH_ID As Integer, _
        intMATRIXI_ID As Integer, _
        intACMATRIX_ID As Integer, _
        intGLCHART_ID As Integer, _
        intGLTRAN_ID As Integer, _
        intSTDJNLG_ID As Integer, _
        intSTDJNLH_ID As Integer, _
        intSTDJNL_ID As Integer, _
        intTRANSB_ID As Integer, _
        intTRANSH_ID As Integer, _
        intTRANSL_ID As Integer, _
        intJOURNALH_ID As Integer, _
        intJOURNAL_ID As Integer, _
        intGLGROUP_ID As Integer, _
        intDEPT_ID As Integer, _
        intFRANCHIS_ID As Integer, _
        intBANK_ID As Integer, _
        intBANK_FEE_ID As Integer, _
        intBANRECH_ID As Integer, _
        intBANKRECL_ID As Integer, _
        intVEHICLE_ID As Integer, _
        intPLGROUP_ID As Integer, _
        intCHQ_DEP_ID As Integer, _
        intACGROUP_ID As Integer, _
        intACAREA_ID As Integer, _
        intCOURIER_ID As Integer, _
        intMESSAGES_ID As Integer, _
        intBANK_DEP_ID As Integer, _
        intBANKRECO_ID As Integer, _
        intPAYEE_ID As Integer, _
        intSALETYPE_ID As Integer, _
        intMECHANIC_ID As Integer, _
        intKIT_ID As Integer, _
        intSHOCK_ID As Integer, _
        intVEHGROUP_ID As Integer, _
        intGSTTRANS_ID As Integer, _
        intFORMS_ID As Integer, _
        intVHQUOTE_ID As Integer, _
        intVHQUOTEL_ID As Integer, _
        intIMPORT_ID As Integer, _
        intORDERNUM_ID As Integer, _
        intFACTORY_ID As Integer, _
        intACSEARCH_ID As Integer, _
        intHOLDENVIN_ID As Integer, _
        intVEHSHEDH_ID As Integer, _
        intVEHSHEDL_ID As Integer, _
        intPRODDTL_ID As Integer, _
        intCRYSTAL_ID As Integer, _
        intVEHDATES_ID As Integer, _
        intcodes_id As Integer, _
        intBRANCHH_ID As Integer, _
        intBRANCHL_ID As Integer, _
        intWRECKH_ID As Integer, _
        intWRECKL_ID As Integer, _
        intWRECKTRH_ID As Integer, _
        intWRECKTRL_ID As Integer, _
        intGLDISSEC_ID As Integer, _
        intPROSPECT_ID As Integer, _
        intPROSCALL_ID As Integer, _
        intPAYNAME_ID As Integer, _
        intPAYDEDUC_ID As Integer, _
        intPAYSUPER_ID As Integer, _
        intPAYENT_ID As Integer, _
        intPAYWAGES_ID As Integer, _
        intPAYSUPSE_ID As Integer, _
        intPAYROLLH_ID As Integer, _
        intPAYROLLL_ID As Integer, _
        intPAYROLLI_ID As Integer, _
        intWARRANTH_ID As Integer, _
        intSUPPORT_ID As Integer, _
        intSUPPEVNT_ID As Integer, _
        intSUPSOLN_ID As Integer, _
        intPAYWORK_ID As Integer, _
        intPAYHOUR_ID As Integer, _
        intPAYAUTHH_ID As Integer, _
        intPAYAUTHL_ID As Integer, _
        intPRODCAT_ID As Integer, _
        intVML_ID As Integer)
        ' Any failure other than a thread abort comes back as an ApplicationException, with the
        ' provider's exception kept as InnerException.
        Try
            ' The statement has no WHERE clause, so every row in IDSYS receives these values. The
            ' table is expected to hold the single counter record.
            Dim strCommand As String = _
                "UPDATE [IDSYS] SET " &
                "[RECNUM] = @RECNUM, " &
                "[PRODUCT_ID] = @PRODUCT_ID, " &
                "[PROMOH_ID] = @PROMOH_ID, " &
                "[PRODGRP_ID] = @PRODGRP_ID, " &
                "[PAYTYPES_ID] = @PAYTYPES_ID, " &
                "[SALESMAN_ID] = @SALESMAN_ID, " &
                "[SHIFTH_ID] = @SHIFTH_ID, " &
                "[TILL_ID] = @TILL_ID, " &
                "[DEPOSITS_ID] = @DEPOSITS_ID, " &
                "[ECMAKE_ID] = @ECMAKE_ID, " &
                "[ECMODEL_ID] = @ECMODEL_ID, " &
                "[ECGROUP_ID] = @ECGROUP_ID, " &
                "[ECITEM_ID] = @ECITEM_ID, " &
                "[ORDERH_ID] = @ORDERH_ID, " &
                "[ORDERL_ID] = @ORDERL_ID, " &
                "[TAXTYPE_ID] = @TAXTYPE_ID, " &
                "[COMPANY_ID] = @COMPANY_ID, " &
                "[BRANCH_ID] = @BRANCH_ID, " &
                "[ACCOUNT_ID] = @ACCOUNT_ID, " &
                "[CONTACT_ID] = @CONTACT_ID, " &
                "[MATRIXH_ID] = @MATRIXH_ID, " &
                "[MATRIXI_ID] = @MATRIXI_ID, " &
                "[ACMATRIX_ID] = @ACMATRIX_ID, " &
                "[GLCHART_ID] = @GLCHART_ID, " &
                "[GLTRAN_ID] = @GLTRAN_ID, " &
                "[STDJNLG_ID] = @STDJNLG_ID, " &
                "[STDJNLH_ID] = @STDJNLH_ID, " &
                "[STDJNL_ID] = @STDJNL_ID, " &
                "[TRANSB_ID] = @TRANSB_ID, " &
                "[TRANSH_ID] = @TRANSH_ID, " &
                "[TRANSL_ID] = @TRANSL_ID, " &
                "[JOURNALH_ID] = @JOURNALH_ID, " &
                "[JOURNAL_ID] = @JOURNAL_ID, " &
                "[GLGROUP_ID] = @GLGROUP_ID, " &
                "[DEPT_ID] = @DEPT_ID, " &
                "[FRANCHIS_ID] = @FRANCHIS_ID, " &
                "[BANK_ID] = @BANK_ID, " &
                "[BANK_FEE_ID] = @BANK_FEE_ID, " &
                "[BANRECH_ID] = @BANRECH_ID, " &
                "[BANKRECL_ID] = @BANKRECL_ID, " &
                "[VEHICLE_ID] = @VEHICLE_ID, " &
                "[PLGROUP_ID] = @PLGROUP_ID, " &
                "[CHQ_DEP_ID] = @CHQ_DEP_ID, " &
                "[ACGROUP_ID] = @ACGROUP_ID, " &
                "[ACAREA_ID] = @ACAREA_ID, " &
                "[COURIER_ID] = @COURIER_ID, " &
                "[MESSAGES_ID] = @MESSAGES_ID, " &
                "[BANK_DEP_ID] = @BANK_DEP_ID, " &
                "[BANKRECO_ID] = @BANKRECO_ID, " &
                "[PAYEE_ID] = @PAYEE_ID, " &
                "[SALETYPE_ID] = @SALETYPE_ID, " &
                "[MECHANIC_ID] = @MECHANIC_ID, " &
                "[KIT_ID] = @KIT_ID, " &
                "[SHOCK_ID] = @SHOCK_ID, " &
                "[VEHGROUP_ID] = @VEHGROUP_ID, " &
                "[GSTTRANS_ID] = @GSTTRANS_ID, " &
                "[FORMS_ID] = @FORMS_ID, " &
                "[VHQUOTE_ID] = @VHQUOTE_ID, " &
                "[VHQUOTEL_ID] = @VHQUOTEL_ID, " &
                "[IMPORT_ID] = @IMPORT_ID, " &
                "[ORDERNUM_ID] = @ORDERNUM_ID, " &
                "[FACTORY_ID] = @FACTORY_ID, " &
                "[ACSEARCH_ID] = @ACSEARCH_ID, " &
                "[HOLDENVIN_ID] = @HOLDENVIN_ID, " &
                "[VEHSHEDH_ID] = @VEHSHEDH_ID, " &
                "[VEHSHEDL_ID] = @VEHSHEDL_ID, " &
                "[PRODDTL_ID] = @PRODDTL_ID, " &
                "[CRYSTAL_ID] = @CRYSTAL_ID, " &
                "[VEHDATES_ID] = @VEHDATES_ID, " &
                "[codes_id] = @codes_id, " &
                "[BRANCHH_ID] = @BRANCHH_ID, " &
                "[BRANCHL_ID] = @BRANCHL_ID, " &
                "[WRECKH_ID] = @WRECKH_ID, " &
                "[WRECKL_ID] = @WRECKL_ID, " &
                "[WRECKTRH_ID] = @WRECKTRH_ID, " &
                "[WRECKTRL_ID] = @WRECKTRL_ID, " &
                "[GLDISSEC_ID] = @GLDISSEC_ID, " &
                "[PROSPECT_ID] = @PROSPECT_ID, " &
                "[PROSCALL_ID] = @PROSCALL_ID, " &
                "[PAYNAME_ID] = @PAYNAME_ID, " &
                "[PAYDEDUC_ID] = @PAYDEDUC_ID, " &
                "[PAYSUPER_ID] = @PAYSUPER_ID, " &
                "[PAYENT_ID] = @PAYENT_ID, " &
                "[PAYWAGES_ID] = @PAYWAGES_ID, " &
                "[PAYSUPSE_ID] = @PAYSUPSE_ID, " &
                "[PAYROLLH_ID] = @PAYROLLH_ID, " &
                "[PAYROLLL_ID] = @PAYROLLL_ID, " &
                "[PAYROLLI_ID] = @PAYROLLI_ID, " &
                "[WARRANTH_ID] = @WARRANTH_ID, " &
                "[SUPPORT_ID] = @SUPPORT_ID, " &
                "[SUPPEVNT_ID] = @SUPPEVNT_ID, " &
                "[SUPSOLN_ID] = @SUPSOLN_ID, " &
                "[PAYWORK_ID] = @PAYWORK_ID, " &
                "[PAYHOUR_ID] = @PAYHOUR_ID, " &
                "[PAYAUTHH_ID] = @PAYAUTHH_ID, " &
                "[PAYAUTHL_ID] = @PAYAUTHL_ID, " &
                "[PRODCAT_ID] = @PRODCAT_ID, " &
                "[VML_ID] = @VML_ID"
            ' Passing the transaction here is required. SqlCommand refuses to run on a connection
            ' with a pending local transaction unless the command is enlisted in it.
            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                ' Parameters are matched by name, not by position, so this order does not have to
                ' follow the SET list. Every value is sent as SQL int.
                scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                ' Each name added here must match its "@name" in the SET text character for
                ' character. If a name appears in the SET text but is never added here, the server
                ' rejects the whole statement as using an undeclared variable and no column
                ' changes. Because this overload writes every column, a caller that only wants to
                ' move PRODUCT_ID from 41 to 42 must still pass the current value of every other
                ' counter, or those columns take whatever was passed, for example 0.
                scCommand.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                scCommand.Parameters.Add("@PROMOH_ID", SqlDbType.Int).Value = intPROMOH_ID
                scCommand.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
                scCommand.Parameters.Add("@PAYTYPES_ID", SqlDbType.Int).Value = intPAYTYPES_ID
                scCommand.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
                scCommand.Parameters.Add("@SHIFTH_ID", SqlDbType.Int).Value = intSHIFTH_ID
                scCommand.Parameters.Add("@TILL_ID", SqlDbType.Int).Value = intTILL_ID
                scCommand.Parameters.Add("@DEPOSITS_ID", SqlDbType.Int).Value = intDEPOSITS_ID
                scCommand.Parameters.Add("@ECMAKE_ID", SqlDbType.Int).Value = intECMAKE_ID
                scCommand.Parameters.Add("@ECMODEL_ID", SqlDbType.Int).Value = intECMODEL_ID
                scCommand.Parameters.Add("@ECGROUP_ID", SqlDbType.Int).Value = intECGROUP_ID
                scCommand.Parameters.Add("@ECITEM_ID", SqlDbType.Int).Value = intECITEM_ID
                scCommand.Parameters.Add("@ORDERH_ID", SqlDbType.Int).Value = intORDERH_ID
                scCommand.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                scCommand.Parameters.Add("@TAXTYPE_ID", SqlDbType.Int).Value = intTAXTYPE_ID
                ' Every argument is a 32-bit Integer, the same range as SqlDbType.Int, so no value
                ' can overflow on the way to the server and no range check is needed here. No
                ' argument can be Nothing, so this overload can never write NULL to a counter
                ' column; the ParamArray overload can, by passing a parameter whose Value is
                ' DBNull.Value.
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                scCommand.Parameters.Add("@CONTACT_ID", SqlDbType.Int).Value = intCONTACT_ID
                scCommand.Parameters.Add("@MATRIXH_ID", SqlDbType.Int).Value = intMATRIXH_ID
                scCommand.Parameters.Add("@MATRIXI_ID", SqlDbType.Int).Value = intMATRIXI_ID
                scCommand.Parameters.Add("@ACMATRIX_ID", SqlDbType.Int).Value = intACMATRIX_ID
                scCommand.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                scCommand.Parameters.Add("@GLTRAN_ID", SqlDbType.Int).Value = intGLTRAN_ID
                scCommand.Parameters.Add("@STDJNLG_ID", SqlDbType.Int).Value = intSTDJNLG_ID
                scCommand.Parameters.Add("@STDJNLH_ID", SqlDbType.Int).Value = intSTDJNLH_ID
                scCommand.Parameters.Add("@STDJNL_ID", SqlDbType.Int).Value = intSTDJNL_ID
                scCommand.Parameters.Add("@TRANSB_ID", SqlDbType.Int).Value = intTRANSB_ID
                scCommand.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                scCommand.Parameters.Add("@TRANSL_ID", SqlDbType.Int).Value = intTRANSL_ID
                scCommand.Parameters.Add("@JOURNALH_ID", SqlDbType.Int).Value = intJOURNALH_ID
                scCommand.Parameters.Add("@JOURNAL_ID", SqlDbType.Int).Value = intJOURNAL_ID
                scCommand.Parameters.Add("@GLGROUP_ID", SqlDbType.Int).Value = intGLGROUP_ID
                scCommand.Parameters.Add("@DEPT_ID", SqlDbType.Int).Value = intDEPT_ID
                scCommand.Parameters.Add("@FRANCHIS_ID", SqlDbType.Int).Value = intFRANCHIS_ID
                scCommand.Parameters.Add("@BANK_ID", SqlDbType.Int).Value = intBANK_ID
                scCommand.Parameters.Add("@BANK_FEE_ID", SqlDbType.Int).Value = intBANK_FEE_ID
                ' The BANRECH_ID spelling is used the same way in the SET text, in this parameter
                ' name and in the SELECT in GetDataRow. Renaming it in one place only breaks the
                ' statement, or the Fill, for that column.
                scCommand.Parameters.Add("@BANRECH_ID", SqlDbType.Int).Value = intBANRECH_ID
                scCommand.Parameters.Add("@BANKRECL_ID", SqlDbType.Int).Value = intBANKRECL_ID
                scCommand.Parameters.Add("@VEHICLE_ID", SqlDbType.Int).Value = intVEHICLE_ID
                scCommand.Parameters.Add("@PLGROUP_ID", SqlDbType.Int).Value = intPLGROUP_ID
                scCommand.Parameters.Add("@CHQ_DEP_ID", SqlDbType.Int).Value = intCHQ_DEP_ID
                scCommand.Parameters.Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID
                scCommand.Parameters.Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                scCommand.Parameters.Add("@COURIER_ID", SqlDbType.Int).Value = intCOURIER_ID
                scCommand.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
                scCommand.Parameters.Add("@BANK_DEP_ID", SqlDbType.Int).Value = intBANK_DEP_ID
                scCommand.Parameters.Add("@BANKRECO_ID", SqlDbType.Int).Value = intBANKRECO_ID
                scCommand.Parameters.Add("@PAYEE_ID", SqlDbType.Int).Value = intPAYEE_ID
                scCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                scCommand.Parameters.Add("@MECHANIC_ID", SqlDbType.Int).Value = intMECHANIC_ID
                scCommand.Parameters.Add("@KIT_ID", SqlDbType.Int).Value = intKIT_ID
                scCommand.Parameters.Add("@SHOCK_ID", SqlDbType.Int).Value = intSHOCK_ID
                scCommand.Parameters.Add("@VEHGROUP_ID", SqlDbType.Int).Value = intVEHGROUP_ID
                scCommand.Parameters.Add("@GSTTRANS_ID", SqlDbType.Int).Value = intGSTTRANS_ID
                scCommand.Parameters.Add("@FORMS_ID", SqlDbType.Int).Value = intFORMS_ID
                scCommand.Parameters.Add("@VHQUOTE_ID", SqlDbType.Int).Value = intVHQUOTE_ID
                scCommand.Parameters.Add("@VHQUOTEL_ID", SqlDbType.Int).Value = intVHQUOTEL_ID
                scCommand.Parameters.Add("@IMPORT_ID", SqlDbType.Int).Value = intIMPORT_ID
                scCommand.Parameters.Add("@ORDERNUM_ID", SqlDbType.Int).Value = intORDERNUM_ID
                scCommand.Parameters.Add("@FACTORY_ID", SqlDbType.Int).Value = intFACTORY_ID
                scCommand.Parameters.Add("@ACSEARCH_ID", SqlDbType.Int).Value = intACSEARCH_ID
                scCommand.Parameters.Add("@HOLDENVIN_ID", SqlDbType.Int).Value = intHOLDENVIN_ID
                scCommand.Parameters.Add("@VEHSHEDH_ID", SqlDbType.Int).Value = intVEHSHEDH_ID
                scCommand.Parameters.Add("@VEHSHEDL_ID", SqlDbType.Int).Value = intVEHSHEDL_ID
                scCommand.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                scCommand.Parameters.Add("@CRYSTAL_ID", SqlDbType.Int).Value = intCRYSTAL_ID
                scCommand.Parameters.Add("@VEHDATES_ID", SqlDbType.Int).Value = intVEHDATES_ID
                ' codes_id is spelled in lower case here, in the SET text and in the SELECT in
                ' GetDataRow. Keep the spelling identical in all three places when editing, so
                ' that the parameter, the column and the filled table column still line up.
                scCommand.Parameters.Add("@codes_id", SqlDbType.Int).Value = intcodes_id
                scCommand.Parameters.Add("@BRANCHH_ID", SqlDbType.Int).Value = intBRANCHH_ID
                scCommand.Parameters.Add("@BRANCHL_ID", SqlDbType.Int).Value = intBRANCHL_ID
                scCommand.Parameters.Add("@WRECKH_ID", SqlDbType.Int).Value = intWRECKH_ID
                scCommand.Parameters.Add("@WRECKL_ID", SqlDbType.Int).Value = intWRECKL_ID
                scCommand.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                scCommand.Parameters.Add("@WRECKTRL_ID", SqlDbType.Int).Value = intWRECKTRL_ID
                scCommand.Parameters.Add("@GLDISSEC_ID", SqlDbType.Int).Value = intGLDISSEC_ID
                scCommand.Parameters.Add("@PROSPECT_ID", SqlDbType.Int).Value = intPROSPECT_ID
                scCommand.Parameters.Add("@PROSCALL_ID", SqlDbType.Int).Value = intPROSCALL_ID
                scCommand.Parameters.Add("@PAYNAME_ID", SqlDbType.Int).Value = intPAYNAME_ID
                scCommand.Parameters.Add("@PAYDEDUC_ID", SqlDbType.Int).Value = intPAYDEDUC_ID
                scCommand.Parameters.Add("@PAYSUPER_ID", SqlDbType.Int).Value = intPAYSUPER_ID
                scCommand.Parameters.Add("@PAYENT_ID", SqlDbType.Int).Value = intPAYENT_ID
                scCommand.Parameters.Add("@PAYWAGES_ID", SqlDbType.Int).Value = intPAYWAGES_ID
                scCommand.Parameters.Add("@PAYSUPSE_ID", SqlDbType.Int).Value = intPAYSUPSE_ID
                scCommand.Parameters.Add("@PAYROLLH_ID", SqlDbType.Int).Value = intPAYROLLH_ID
                scCommand.Parameters.Add("@PAYROLLL_ID", SqlDbType.Int).Value = intPAYROLLL_ID
                scCommand.Parameters.Add("@PAYROLLI_ID", SqlDbType.Int).Value = intPAYROLLI_ID
                scCommand.Parameters.Add("@WARRANTH_ID", SqlDbType.Int).Value = intWARRANTH_ID
                scCommand.Parameters.Add("@SUPPORT_ID", SqlDbType.Int).Value = intSUPPORT_ID
                scCommand.Parameters.Add("@SUPPEVNT_ID", SqlDbType.Int).Value = intSUPPEVNT_ID
                scCommand.Parameters.Add("@SUPSOLN_ID", SqlDbType.Int).Value = intSUPSOLN_ID
                scCommand.Parameters.Add("@PAYWORK_ID", SqlDbType.Int).Value = intPAYWORK_ID
                scCommand.Parameters.Add("@PAYHOUR_ID", SqlDbType.Int).Value = intPAYHOUR_ID
                scCommand.Parameters.Add("@PAYAUTHH_ID", SqlDbType.Int).Value = intPAYAUTHH_ID
                scCommand.Parameters.Add("@PAYAUTHL_ID", SqlDbType.Int).Value = intPAYAUTHL_ID
                scCommand.Parameters.Add("@PRODCAT_ID", SqlDbType.Int).Value = intPRODCAT_ID
                ' This is the last parameter, matching the last SET item, which has no trailing
                ' comma. A new column appended after VML_ID needs ", " added to the end of the
                ' "[VML_ID] = @VML_ID" line, a new SET item, a new parameter here, a new argument
                ' in the signature and a new column in GetDataRow's SELECT.
                scCommand.Parameters.Add("@VML_ID", SqlDbType.Int).Value = intVML_ID
                ' The affected-row count from ExecuteNonQuery is discarded. If IDSYS is empty, the
                ' UPDATE changes zero rows and raises no error, so nothing tells the caller that
                ' the counters were not stored. Values read earlier through GetDataRow came from a
                ' separate connection, so stTransaction does not cover the span between that read
                ' and this write.
                scCommand.ExecuteNonQuery()
            End Using
        Catch tae As Threading.ThreadAbortException
            ' The abort is rethrown unchanged so the general handler below cannot wrap it in an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' The new exception's message is the fixed prefix followed by ex.Message. Code that
            ' needs to react to a SqlException, for example by checking its error number, has to
            ' look at InnerException, because the thrown type is always ApplicationException.
            Throw New ApplicationException("clsDbIDSYS.Update: Error updating record in table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Overloads Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ParamArray aspParams() As SqlClient.SqlParameter)
        Dim strCommand As String
        ' Collects one "[column] = @name" fragment per parameter, in the order the parameters were
        ' passed. That order is the order of the SET list, which does not affect the result,
        ' because the assignments are independent.
        Dim lstFields As New List(Of String)
        Try
            ' Each name is validated before anything is sent. The ApplicationException for a bad
            ' name is itself caught below and wrapped again, so its text follows the
            ' "clsDbIDSYS.Update:" prefix.
            For Each sp As SqlClient.SqlParameter In aspParams
                ' The check runs before any fragment is joined or sent. One bad name among several
                ' valid ones stops the whole call, and no column is updated, not even the columns
                ' whose names were valid.
                If Not sp.ParameterName.StartsWith("@") Then
                    ' With a parameter named "TILL_ID", the caller ends up seeing
                    ' "clsDbIDSYS.Update: Error updating record in table "IDSYS": Parameter name
                    ' missing leading '@'. Parameter: TILL_ID", because the general handler below
                    ' wraps this exception.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The parameter name, minus its leading "@", is used as the column name. It must
                ' equal an IDSYS column name, or the server rejects the statement.
                lstFields.Add("[" & sp.ParameterName.TrimStart("@") & "] = " & sp.ParameterName)
            Next             ' sp
            ' With no parameters, nothing follows SET, so the server rejects the statement and the
            ' error comes back wrapped. A name given twice repeats its column in the SET list,
            ' which also fails.
            strCommand = "UPDATE [IDSYS] SET " & String.Join(", ", lstFields.ToArray) & ""
            ' The command is enlisted in stTransaction for the same reason as in the full-row
            ' overload. Passing Nothing works only when the connection has no pending local
            ' transaction; otherwise ExecuteNonQuery throws and the error comes back wrapped.
            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                ' A SqlParameter can belong to only one parameter collection. Objects already
                ' added to another command, including one from an earlier call to this method,
                ' make AddRange throw, so callers need fresh parameters on every call.
                scCommand.Parameters.AddRange(aspParams)
                ' As in the other overload, the row count is dropped. An empty IDSYS table leads
                ' to zero rows updated with no exception, and any row that does exist receives the
                ' same values.
                scCommand.ExecuteNonQuery()
            End Using           ' scCommand
        Catch tae As Threading.ThreadAbortException
            ' A thread abort leaves the method unwrapped, so callers see a ThreadAbortException
            ' rather than an ApplicationException. This handler has to stay before the general
            ' Exception handler, or the general handler would catch the abort first.
            Throw
        Catch ex As Exception
            ' The original exception stays as InnerException, and its message is appended after
            ' the method and table name.
            Throw New ApplicationException("clsDbIDSYS.Update: Error updating record in table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads on its own connection built from g_strConnectionString, so it takes no part in any
    ''' transaction passed to Update. Callers must handle Nothing when IDSYS has no rows.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDbIDSYS.clsDrIDSYS
        ' Return the first data record in Table ID[IDSYS], or NOTHING if the table is empty.
        Dim drReturnRow As clsDbIDSYS.clsDrIDSYS = Nothing
        ' The Try covers building the connection, opening it, running the query and filling the
        ' table. A failure at any of these steps leaves drReturnRow unused, and the caller gets an
        ' exception instead of Nothing.
        Try
            ' The query has no WHERE or ORDER BY. If the table ever held more than one row, which
            ' row comes back first is not fixed by this query.
            Const SQL_SELECT = _
                "SELECT " & _
                "[RECNUM], " & _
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
                "[VML_ID] FROM [IDSYS]"
            ' Each call opens and disposes a separate connection. Nothing is held open between
            ' calls.
            Using scConn As New SqlClient.SqlConnection(g_strConnectionString)

                ' Open depends on g_strConnectionString holding a usable connection string before
                ' the first call. An empty or unreachable target makes Open throw, and that
                ' failure is reported through the GetDataRow wrapper below, not as a separate
                ' error.
                scConn.Open()
                ' The command is given no transaction and runs on scConn, not on any connection
                ' passed to Update. At SQL Server's default read-committed level it therefore does
                ' not see values written by an Update whose transaction has not yet committed.
                Using scCommand As New SqlClient.SqlCommand(SQL_SELECT, scConn)
                    ' scCommand becomes the adapter's SelectCommand. Because scConn is already
                    ' open, Fill runs the query on it and leaves it open, rather than opening and
                    ' closing a connection of its own.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Fill adds one row to this table per IDSYS row returned. With zero rows
                        ' the table stays empty, the Count check below fails, and drReturnRow
                        ' keeps its Nothing default.
                        Using dtDataTable As New clsDbIDSYS.clsDtIDSYS
                            ' Fill matches the result columns to clsDtIDSYS columns by name. A
                            ' column renamed in only one of the two places does not fill the typed
                            ' column of that name.
                            sdaAdapter.Fill(dtDataTable)
                            ' The Count guard keeps Rows.Item(0) from throwing on an empty table.
                            ' Rows.Item returns a DataRow, so the assignment relies on clsDtIDSYS
                            ' creating rows of type clsDrIDSYS. If it did not, the cast would
                            ' throw and surface through the catch below as an
                            ' ApplicationException.
                            If dtDataTable.Rows.Count > 0 Then
                                ' Only the first row is kept. Any further rows are read and then
                                ' discarded.
                                drReturnRow = dtDataTable.Rows.Item(0)
                            End If
                        End Using
                    End Using
                End Using
                ' The explicit Close releases the connection as soon as the row has been taken.
                ' The End Using that follows would close it anyway, and closing an already closed
                ' SqlConnection does nothing, so the two do not conflict.
                scConn.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            ' The abort passes through unchanged, as in both Update overloads. Every other failure
            ' is turned into the GetDataRow-prefixed ApplicationException below.
            Throw
        Catch ex As Exception
            ' Errors from connecting, querying or filling all surface as an ApplicationException
            ' carrying the original as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try

        ' Returns Nothing when the table is empty. An exception is thrown only if the read itself
        ' fails.
        Return drReturnRow
    End Function

End Class
