' Holds a strongly typed DataTable whose rows are integer fields: RECNUM followed by a long run of
' *_ID columns. AddIDSYSRow appends a complete row from positional arguments and returns it. Clone
' and CreateInstance make sure schema copies come back as clsDtIDSYS and not as a plain DataTable.
' InitVars fills the shared m_dc* fields with the table's own DataColumn objects, looked up by
' name. It must run once the columns exist and again on every clone, because the typed members
' that read those fields would otherwise point at nothing or at another table's columns.
Partial Friend NotInheritable Class clsDbIDSYS
    Partial Friend Class clsDtIDSYS
        Inherits TypedTableBase(Of clsDbIDSYS.clsDrIDSYS)

        ''' <summary>
        ''' Every parameter is a non-nullable Integer, so a row added here never holds DBNull in any
        ''' column; a caller that needs an empty cell must use NewRow and set fields directly. The
        ''' parameter order is the contract: it must match the table's column ordinals exactly,
        ''' since values are placed by position, not by name.
        ''' </summary>
        Public Function AddIDSYSRow(ByVal RECNUM As Integer _
            , ByVal PRODUCT_ID As Integer _
            , ByVal PROMOH_ID As Integer _
            , ByVal PRODGRP_ID As Integer _
            , ByVal PAYTYPES_ID As Integer _
            , ByVal SALESMAN_ID As Integer _
            , ByVal SHIFTH_ID As Integer _
            , ByVal TILL_ID As Integer _
            , ByVal DEPOSITS_ID As Integer _
            , ByVal ECMAKE_ID As Integer _
            , ByVal ECMODEL_ID As Integer _
            , ByVal ECGROUP_ID As Integer _
            , ByVal ECITEM_ID As Integer _
            , ByVal ORDERH_ID As Integer _
            , ByVal ORDERL_ID As Integer _
            , ByVal TAXTYPE_ID As Integer _
            , ByVal COMPANY_ID As Integer _
            , ByVal BRANCH_ID As Integer _
            , ByVal ACCOUNT_ID As Integer _
            , ByVal CONTACT_ID As Integer _
            , ByVal MATRIXH_ID As Integer _
            , ByVal MATRIXI_ID As Integer _
            , ByVal ACMATRIX_ID As Integer _
            , ByVal GLCHART_ID As Integer _
            , ByVal GLTRAN_ID As Integer _
            , ByVal STDJNLG_ID As Integer _
            , ByVal STDJNLH_ID As Integer _
            , ByVal STDJNL_ID As Integer _
            , ByVal TRANSB_ID As Integer _
            , ByVal TRANSH_ID As Integer _
            , ByVal TRANSL_ID As Integer _
            , ByVal JOURNALH_ID As Integer _
            , ByVal JOURNAL_ID As Integer _
            , ByVal GLGROUP_ID As Integer _
            , ByVal DEPT_ID As Integer _
            , ByVal FRANCHIS_ID As Integer _
            , ByVal BANK_ID As Integer _
            , ByVal BANK_FEE_ID As Integer _
            , ByVal BANRECH_ID As Integer _
            , ByVal BANKRECL_ID As Integer _
            , ByVal VEHICLE_ID As Integer _
            , ByVal PLGROUP_ID As Integer _
            , ByVal CHQ_DEP_ID As Integer _
            , ByVal ACGROUP_ID As Integer _
            , ByVal ACAREA_ID As Integer _
            , ByVal COURIER_ID As Integer _
            , ByVal MESSAGES_ID As Integer _
            , ByVal BANK_DEP_ID As Integer _
            , ByVal BANKRECO_ID As Integer _
            , ByVal PAYEE_ID As Integer _
            , ByVal SALETYPE_ID As Integer _
            , ByVal MECHANIC_ID As Integer _
            , ByVal KIT_ID As Integer _
            , ByVal SHOCK_ID As Integer _
            , ByVal VEHGROUP_ID As Integer _
            , ByVal GSTTRANS_ID As Integer _
            , ByVal FORMS_ID As Integer _
            , ByVal VHQUOTE_ID As Integer _
            , ByVal VHQUOTEL_ID As Integer _
            , ByVal IMPORT_ID As Integer _
            , ByVal ORDERNUM_ID As Integer _
            , ByVal FACTORY_ID As Integer _
            , ByVal ACSEARCH_ID As Integer _
            , ByVal HOLDENVIN_ID As Integer _
            , ByVal VEHSHEDH_ID As Integer _
            , ByVal VEHSHEDL_ID As Integer _
            , ByVal PRODDTL_ID As Integer _
            , ByVal CRYSTAL_ID As Integer _
            , ByVal VEHDATES_ID As Integer _
            , ByVal codes_id As Integer _
            , ByVal BRANCHH_ID As Integer _
            , ByVal BRANCHL_ID As Integer _
            , ByVal WRECKH_ID As Integer _
            , ByVal WRECKL_ID As Integer _
            , ByVal WRECKTRH_ID As Integer _
            , ByVal WRECKTRL_ID As Integer _
            , ByVal GLDISSEC_ID As Integer _
            , ByVal PROSPECT_ID As Integer _
            , ByVal PROSCALL_ID As Integer _
            , ByVal PAYNAME_ID As Integer _
            , ByVal PAYDEDUC_ID As Integer _
            , ByVal PAYSUPER_ID As Integer _
            , ByVal PAYENT_ID As Integer _
            , ByVal PAYWAGES_ID As Integer _
            , ByVal PAYSUPSE_ID As Integer _
            , ByVal PAYROLLH_ID As Integer _
            , ByVal PAYROLLL_ID As Integer _
            , ByVal PAYROLLI_ID As Integer _
            , ByVal WARRANTH_ID As Integer _
            , ByVal SUPPORT_ID As Integer _
            , ByVal SUPPEVNT_ID As Integer _
            , ByVal SUPSOLN_ID As Integer _
            , ByVal PAYWORK_ID As Integer _
            , ByVal PAYHOUR_ID As Integer _
            , ByVal PAYAUTHH_ID As Integer _
            , ByVal PAYAUTHL_ID As Integer _
            , ByVal PRODCAT_ID As Integer _
            , ByVal VML_ID As Integer) As clsDrIDSYS
            ' NewRow gives a detached row carrying this table's schema and defaults. The cast to
            ' clsDrIDSYS succeeds because the typed table creates rows of that type, which the
            ' class inherits from TypedTableBase(Of clsDrIDSYS).
            Dim rowclsDrIDSYS As clsDrIDSYS = CType(Me.NewRow, clsDrIDSYS)
            ' The array lists the arguments in the same order as the parameter list. Element 0
            ' goes to the first column (RECNUM), element 1 to the second, and so on. Swapping two
            ' entries here would silently store each value under the other column, since all are
            ' Integer and no type check would catch it.
            Dim columnValuesArray() As Object = New Object() {RECNUM, PRODUCT_ID, PROMOH_ID, PRODGRP_ID, PAYTYPES_ID, SALESMAN_ID, SHIFTH_ID, TILL_ID, DEPOSITS_ID, ECMAKE_ID, ECMODEL_ID, ECGROUP_ID, ECITEM_ID, ORDERH_ID, ORDERL_ID, TAXTYPE_ID, COMPANY_ID, BRANCH_ID, ACCOUNT_ID, CONTACT_ID, MATRIXH_ID, MATRIXI_ID, ACMATRIX_ID, GLCHART_ID, GLTRAN_ID, STDJNLG_ID, STDJNLH_ID, STDJNL_ID, TRANSB_ID, TRANSH_ID, TRANSL_ID, JOURNALH_ID, JOURNAL_ID, GLGROUP_ID, DEPT_ID, FRANCHIS_ID, BANK_ID, BANK_FEE_ID, BANRECH_ID, BANKRECL_ID, VEHICLE_ID, PLGROUP_ID, CHQ_DEP_ID, ACGROUP_ID, ACAREA_ID, COURIER_ID, MESSAGES_ID, BANK_DEP_ID, BANKRECO_ID, PAYEE_ID, SALETYPE_ID, MECHANIC_ID, KIT_ID, SHOCK_ID, VEHGROUP_ID, GSTTRANS_ID, FORMS_ID, VHQUOTE_ID, VHQUOTEL_ID, IMPORT_ID, ORDERNUM_ID, FACTORY_ID, ACSEARCH_ID, HOLDENVIN_ID, VEHSHEDH_ID, VEHSHEDL_ID, PRODDTL_ID, CRYSTAL_ID, VEHDATES_ID, codes_id, BRANCHH_ID, BRANCHL_ID, WRECKH_ID, WRECKL_ID, WRECKTRH_ID, WRECKTRL_ID, GLDISSEC_ID, PROSPECT_ID, PROSCALL_ID, PAYNAME_ID, PAYDEDUC_ID, PAYSUPER_ID, PAYENT_ID, PAYWAGES_ID, PAYSUPSE_ID, PAYROLLH_ID, PAYROLLL_ID, PAYROLLI_ID, WARRANTH_ID, SUPPORT_ID, SUPPEVNT_ID, SUPSOLN_ID, PAYWORK_ID, PAYHOUR_ID, PAYAUTHH_ID, PAYAUTHL_ID, PRODCAT_ID, VML_ID}
            ' ItemArray assigns by ordinal in a single call. If the array held more values than
            ' the table has columns, DataRow would throw ArgumentException; if it held fewer, the
            ' trailing columns would keep their defaults. Each value is also converted to its
            ' column's DataType, so a column of a different type could raise a conversion error
            ' here.
            rowclsDrIDSYS.ItemArray = columnValuesArray
            ' The row becomes part of the table only at this point. Any constraint the table
            ' enforces, such as a unique key, is checked now and would throw before the row is
            ' returned, leaving the table unchanged. RowChanged events also fire here, so
            ' listeners see the row already fully populated.
            Me.Rows.Add(rowclsDrIDSYS)
            ' The caller gets the same row instance that is now in Rows, so later edits through it
            ' change the table's data directly.
            Return rowclsDrIDSYS
        End Function

        ''' <summary>
        ''' This returns an empty table with the same schema and no rows, typed as clsDtIDSYS so
        ''' that callers can cast the result back.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            ' The base Clone builds the new instance through CreateInstance below and copies the
            ' columns and constraints onto it. The cast only holds because of that override. The
            ' copied columns are new DataColumn objects that belong to cln, not to this table.
            Dim cln As clsDtIDSYS = CType(MyBase.Clone, clsDtIDSYS)
            ' The clone's cached column fields must be rebound to its own columns. Without this
            ' call, typed accessors on the clone would find those fields unset.
            cln.InitVars()
            ' Returned as DataTable to satisfy the override signature; the runtime type is still
            ' clsDtIDSYS.
            Return cln
        End Function

        ''' <summary>
        ''' DataTable calls this factory whenever it needs a fresh table of the same kind, for
        ''' example during Clone or Copy. Returning a plain DataTable here would make the CType in
        ''' Clone throw InvalidCastException.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            ' This only constructs the object. Schema and column references are filled in
            ' afterwards by the caller, as Clone does with InitVars.
            Return New clsDtIDSYS()
        End Function

        ''' <summary>
        ''' This caches each DataColumn in a field so typed row members avoid a name lookup on every
        ''' access. The Columns(name) indexer returns Nothing, without throwing, when no column
        ''' matches, so a renamed or missing column only fails later at the point where its field is
        ''' used.
        ''' </summary>
        Friend Sub InitVars()
            ' The lookups may run in any order because each one is independent. What matters is
            ' that the names match the column names in the schema.
            Me.m_dcRECNUM = Me.Columns("RECNUM")
            Me.m_dcPRODUCT_ID = Me.Columns("PRODUCT_ID")
            Me.m_dcPROMOH_ID = Me.Columns("PROMOH_ID")
            Me.m_dcPRODGRP_ID = Me.Columns("PRODGRP_ID")
            Me.m_dcPAYTYPES_ID = Me.Columns("PAYTYPES_ID")
            Me.m_dcSALESMAN_ID = Me.Columns("SALESMAN_ID")
            Me.m_dcSHIFTH_ID = Me.Columns("SHIFTH_ID")
            Me.m_dcTILL_ID = Me.Columns("TILL_ID")
            Me.m_dcDEPOSITS_ID = Me.Columns("DEPOSITS_ID")
            Me.m_dcECMAKE_ID = Me.Columns("ECMAKE_ID")
            Me.m_dcECMODEL_ID = Me.Columns("ECMODEL_ID")
            Me.m_dcECGROUP_ID = Me.Columns("ECGROUP_ID")
            Me.m_dcECITEM_ID = Me.Columns("ECITEM_ID")
            Me.m_dcORDERH_ID = Me.Columns("ORDERH_ID")
            Me.m_dcORDERL_ID = Me.Columns("ORDERL_ID")
            Me.m_dcTAXTYPE_ID = Me.Columns("TAXTYPE_ID")
            Me.m_dcCOMPANY_ID = Me.Columns("COMPANY_ID")
            Me.m_dcBRANCH_ID = Me.Columns("BRANCH_ID")
            Me.m_dcACCOUNT_ID = Me.Columns("ACCOUNT_ID")
            Me.m_dcCONTACT_ID = Me.Columns("CONTACT_ID")
            Me.m_dcMATRIXH_ID = Me.Columns("MATRIXH_ID")
            Me.m_dcMATRIXI_ID = Me.Columns("MATRIXI_ID")
            Me.m_dcACMATRIX_ID = Me.Columns("ACMATRIX_ID")
            Me.m_dcGLCHART_ID = Me.Columns("GLCHART_ID")
            Me.m_dcGLTRAN_ID = Me.Columns("GLTRAN_ID")
            Me.m_dcSTDJNLG_ID = Me.Columns("STDJNLG_ID")
            Me.m_dcSTDJNLH_ID = Me.Columns("STDJNLH_ID")
            Me.m_dcSTDJNL_ID = Me.Columns("STDJNL_ID")
            Me.m_dcTRANSB_ID = Me.Columns("TRANSB_ID")
            Me.m_dcTRANSH_ID = Me.Columns("TRANSH_ID")
            Me.m_dcTRANSL_ID = Me.Columns("TRANSL_ID")
            Me.m_dcJOURNALH_ID = Me.Columns("JOURNALH_ID")
            Me.m_dcJOURNAL_ID = Me.Columns("JOURNAL_ID")
            Me.m_dcGLGROUP_ID = Me.Columns("GLGROUP_ID")
            Me.m_dcDEPT_ID = Me.Columns("DEPT_ID")
            Me.m_dcFRANCHIS_ID = Me.Columns("FRANCHIS_ID")
            Me.m_dcBANK_ID = Me.Columns("BANK_ID")
            Me.m_dcBANK_FEE_ID = Me.Columns("BANK_FEE_ID")
            Me.m_dcBANRECH_ID = Me.Columns("BANRECH_ID")
            Me.m_dcBANKRECL_ID = Me.Columns("BANKRECL_ID")
            Me.m_dcVEHICLE_ID = Me.Columns("VEHICLE_ID")
            Me.m_dcPLGROUP_ID = Me.Columns("PLGROUP_ID")
            Me.m_dcCHQ_DEP_ID = Me.Columns("CHQ_DEP_ID")
            Me.m_dcACGROUP_ID = Me.Columns("ACGROUP_ID")
            Me.m_dcACAREA_ID = Me.Columns("ACAREA_ID")
            Me.m_dcCOURIER_ID = Me.Columns("COURIER_ID")
            Me.m_dcMESSAGES_ID = Me.Columns("MESSAGES_ID")
            Me.m_dcBANK_DEP_ID = Me.Columns("BANK_DEP_ID")
            Me.m_dcBANKRECO_ID = Me.Columns("BANKRECO_ID")
            Me.m_dcPAYEE_ID = Me.Columns("PAYEE_ID")
            Me.m_dcSALETYPE_ID = Me.Columns("SALETYPE_ID")
            Me.m_dcMECHANIC_ID = Me.Columns("MECHANIC_ID")
            Me.m_dcKIT_ID = Me.Columns("KIT_ID")
            Me.m_dcSHOCK_ID = Me.Columns("SHOCK_ID")
            Me.m_dcVEHGROUP_ID = Me.Columns("VEHGROUP_ID")
            Me.m_dcGSTTRANS_ID = Me.Columns("GSTTRANS_ID")
            Me.m_dcFORMS_ID = Me.Columns("FORMS_ID")
            Me.m_dcVHQUOTE_ID = Me.Columns("VHQUOTE_ID")
            Me.m_dcVHQUOTEL_ID = Me.Columns("VHQUOTEL_ID")
            Me.m_dcIMPORT_ID = Me.Columns("IMPORT_ID")
            Me.m_dcORDERNUM_ID = Me.Columns("ORDERNUM_ID")
            Me.m_dcFACTORY_ID = Me.Columns("FACTORY_ID")
            Me.m_dcACSEARCH_ID = Me.Columns("ACSEARCH_ID")
            Me.m_dcHOLDENVIN_ID = Me.Columns("HOLDENVIN_ID")
            Me.m_dcVEHSHEDH_ID = Me.Columns("VEHSHEDH_ID")
            Me.m_dcVEHSHEDL_ID = Me.Columns("VEHSHEDL_ID")
            Me.m_dcPRODDTL_ID = Me.Columns("PRODDTL_ID")
            Me.m_dcCRYSTAL_ID = Me.Columns("CRYSTAL_ID")
            Me.m_dcVEHDATES_ID = Me.Columns("VEHDATES_ID")
            ' This is the only lowercase name in the list. An exact match is found first; the
            ' indexer falls back to a case-insensitive match only if no exact one exists, so
            ' "CODES_ID" in the schema would still bind here.
            Me.m_dccodes_id = Me.Columns("codes_id")
            Me.m_dcBRANCHH_ID = Me.Columns("BRANCHH_ID")
            Me.m_dcBRANCHL_ID = Me.Columns("BRANCHL_ID")
            Me.m_dcWRECKH_ID = Me.Columns("WRECKH_ID")
            Me.m_dcWRECKL_ID = Me.Columns("WRECKL_ID")
            Me.m_dcWRECKTRH_ID = Me.Columns("WRECKTRH_ID")
            Me.m_dcWRECKTRL_ID = Me.Columns("WRECKTRL_ID")
            Me.m_dcGLDISSEC_ID = Me.Columns("GLDISSEC_ID")
            Me.m_dcPROSPECT_ID = Me.Columns("PROSPECT_ID")
            Me.m_dcPROSCALL_ID = Me.Columns("PROSCALL_ID")
            Me.m_dcPAYNAME_ID = Me.Columns("PAYNAME_ID")
            Me.m_dcPAYDEDUC_ID = Me.Columns("PAYDEDUC_ID")
            Me.m_dcPAYSUPER_ID = Me.Columns("PAYSUPER_ID")
            Me.m_dcPAYENT_ID = Me.Columns("PAYENT_ID")
            Me.m_dcPAYWAGES_ID = Me.Columns("PAYWAGES_ID")
            Me.m_dcPAYSUPSE_ID = Me.Columns("PAYSUPSE_ID")
            Me.m_dcPAYROLLH_ID = Me.Columns("PAYROLLH_ID")
            Me.m_dcPAYROLLL_ID = Me.Columns("PAYROLLL_ID")
            Me.m_dcPAYROLLI_ID = Me.Columns("PAYROLLI_ID")
            Me.m_dcWARRANTH_ID = Me.Columns("WARRANTH_ID")
            Me.m_dcSUPPORT_ID = Me.Columns("SUPPORT_ID")
            Me.m_dcSUPPEVNT_ID = Me.Columns("SUPPEVNT_ID")
            Me.m_dcSUPSOLN_ID = Me.Columns("SUPSOLN_ID")
            Me.m_dcPAYWORK_ID = Me.Columns("PAYWORK_ID")
            Me.m_dcPAYHOUR_ID = Me.Columns("PAYHOUR_ID")
            Me.m_dcPAYAUTHH_ID = Me.Columns("PAYAUTHH_ID")
            Me.m_dcPAYAUTHL_ID = Me.Columns("PAYAUTHL_ID")
            Me.m_dcPRODCAT_ID = Me.Columns("PRODCAT_ID")
            ' This is the last of the cached columns. Any column added to the schema later also
            ' needs its own field and a line here; otherwise its typed accessor would have nothing
            ' to read.
            Me.m_dcVML_ID = Me.Columns("VML_ID")
        End Sub

    End Class

End Class
