' Defines a typed DataTable with 98 non-nullable Int32 columns, and a matching row class whose
' properties read and write those columns as Integer values. InitClass builds each DataColumn,
' stores it in a field and appends it to Columns, so the order of the calls fixes each column's
' ordinal. Rows come from the base NewRow, which calls NewRowFromBuilder, so every row in the
' table is a clsDrIDSYS that caches its owning table. The On* overrides let the base DataTable run
' its own notification first, then re-raise the change as a typed event when a handler is
' attached.
Option Explicit On
Option Strict On

Partial Friend NotInheritable Class clsDbIDSYS

    Partial Friend Class clsDtIDSYS
        Inherits TypedTableBase(Of clsDrIDSYS)

        ''' <summary>
        ''' Initialises the DataTable class attributes
        ''' </summary>
        Private Sub InitClass()
            ' RECNUM is added first, so it is ordinal 0. Each later Columns.Add appends one place
            ' further on, so for example Me(0) on a row is RECNUM and ItemArray holds 98 values.
            ' The Nothing argument means no computed expression, and MappingType.Element makes the
            ' column an XML child element when the table is written or read as XML.
            Me.m_dcRECNUM = New DataColumn("RECNUM", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            ' With AllowDBNull False and no DefaultValue set, a new row starts with DBNull here.
            ' The table then refuses that row on Rows.Add with a NoNullAllowedException unless
            ' every one of these columns has been given a value first.
            Me.m_dcRECNUM.AllowDBNull = False
            ' The field is assigned before Columns.Add, so the same DataColumn object is both held
            ' by the field and registered with the table. Removing or reordering these Add calls
            ' changes every later ordinal and breaks any code that indexes columns by position.
            Me.Columns.Add(Me.m_dcRECNUM)
            ' PRODUCT_ID becomes ordinal 1. Every block below follows the same create, disallow
            ' null, add pattern, and changing only one of the three lines for a column leaves it
            ' inconsistent with the rest.
            Me.m_dcPRODUCT_ID = New DataColumn("PRODUCT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRODUCT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPRODUCT_ID)
            Me.m_dcPROMOH_ID = New DataColumn("PROMOH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPROMOH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPROMOH_ID)
            Me.m_dcPRODGRP_ID = New DataColumn("PRODGRP_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRODGRP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPRODGRP_ID)
            Me.m_dcPAYTYPES_ID = New DataColumn("PAYTYPES_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYTYPES_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYTYPES_ID)
            Me.m_dcSALESMAN_ID = New DataColumn("SALESMAN_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSALESMAN_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSALESMAN_ID)
            Me.m_dcSHIFTH_ID = New DataColumn("SHIFTH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSHIFTH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSHIFTH_ID)
            Me.m_dcTILL_ID = New DataColumn("TILL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcTILL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcTILL_ID)
            Me.m_dcDEPOSITS_ID = New DataColumn("DEPOSITS_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEPOSITS_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcDEPOSITS_ID)
            Me.m_dcECMAKE_ID = New DataColumn("ECMAKE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcECMAKE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcECMAKE_ID)
            Me.m_dcECMODEL_ID = New DataColumn("ECMODEL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcECMODEL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcECMODEL_ID)
            Me.m_dcECGROUP_ID = New DataColumn("ECGROUP_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcECGROUP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcECGROUP_ID)
            Me.m_dcECITEM_ID = New DataColumn("ECITEM_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcECITEM_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcECITEM_ID)
            ' ORDERH_ID lands at ordinal 13, because it is the fourteenth column added. This is a
            ' worked case of the rule ordinal equals the number of columns added before it.
            Me.m_dcORDERH_ID = New DataColumn("ORDERH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcORDERH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcORDERH_ID)
            Me.m_dcORDERL_ID = New DataColumn("ORDERL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcORDERL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcORDERL_ID)
            Me.m_dcTAXTYPE_ID = New DataColumn("TAXTYPE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcTAXTYPE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcTAXTYPE_ID)
            Me.m_dcCOMPANY_ID = New DataColumn("COMPANY_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcCOMPANY_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcCOMPANY_ID)
            Me.m_dcBRANCH_ID = New DataColumn("BRANCH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBRANCH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBRANCH_ID)
            Me.m_dcACCOUNT_ID = New DataColumn("ACCOUNT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcACCOUNT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcACCOUNT_ID)
            Me.m_dcCONTACT_ID = New DataColumn("CONTACT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcCONTACT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcCONTACT_ID)
            Me.m_dcMATRIXH_ID = New DataColumn("MATRIXH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcMATRIXH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcMATRIXH_ID)
            Me.m_dcMATRIXI_ID = New DataColumn("MATRIXI_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcMATRIXI_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcMATRIXI_ID)
            Me.m_dcACMATRIX_ID = New DataColumn("ACMATRIX_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcACMATRIX_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcACMATRIX_ID)
            Me.m_dcGLCHART_ID = New DataColumn("GLCHART_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcGLCHART_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGLCHART_ID)
            Me.m_dcGLTRAN_ID = New DataColumn("GLTRAN_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcGLTRAN_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGLTRAN_ID)
            Me.m_dcSTDJNLG_ID = New DataColumn("STDJNLG_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSTDJNLG_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSTDJNLG_ID)
            Me.m_dcSTDJNLH_ID = New DataColumn("STDJNLH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSTDJNLH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSTDJNLH_ID)
            Me.m_dcSTDJNL_ID = New DataColumn("STDJNL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSTDJNL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSTDJNL_ID)
            Me.m_dcTRANSB_ID = New DataColumn("TRANSB_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcTRANSB_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcTRANSB_ID)
            Me.m_dcTRANSH_ID = New DataColumn("TRANSH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcTRANSH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcTRANSH_ID)
            Me.m_dcTRANSL_ID = New DataColumn("TRANSL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcTRANSL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcTRANSL_ID)
            Me.m_dcJOURNALH_ID = New DataColumn("JOURNALH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcJOURNALH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcJOURNALH_ID)
            Me.m_dcJOURNAL_ID = New DataColumn("JOURNAL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcJOURNAL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcJOURNAL_ID)
            Me.m_dcGLGROUP_ID = New DataColumn("GLGROUP_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcGLGROUP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGLGROUP_ID)
            Me.m_dcDEPT_ID = New DataColumn("DEPT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEPT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcDEPT_ID)
            Me.m_dcFRANCHIS_ID = New DataColumn("FRANCHIS_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcFRANCHIS_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcFRANCHIS_ID)
            ' BANK_ID is ordinal 36. A new column inserted anywhere above this point would shift
            ' it and all following columns up by one.
            Me.m_dcBANK_ID = New DataColumn("BANK_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBANK_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBANK_ID)
            Me.m_dcBANK_FEE_ID = New DataColumn("BANK_FEE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBANK_FEE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBANK_FEE_ID)
            Me.m_dcBANRECH_ID = New DataColumn("BANRECH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBANRECH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBANRECH_ID)
            Me.m_dcBANKRECL_ID = New DataColumn("BANKRECL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBANKRECL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBANKRECL_ID)
            Me.m_dcVEHICLE_ID = New DataColumn("VEHICLE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHICLE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcVEHICLE_ID)
            Me.m_dcPLGROUP_ID = New DataColumn("PLGROUP_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPLGROUP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPLGROUP_ID)
            Me.m_dcCHQ_DEP_ID = New DataColumn("CHQ_DEP_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcCHQ_DEP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcCHQ_DEP_ID)
            Me.m_dcACGROUP_ID = New DataColumn("ACGROUP_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcACGROUP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcACGROUP_ID)
            Me.m_dcACAREA_ID = New DataColumn("ACAREA_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcACAREA_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcACAREA_ID)
            Me.m_dcCOURIER_ID = New DataColumn("COURIER_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcCOURIER_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcCOURIER_ID)
            Me.m_dcMESSAGES_ID = New DataColumn("MESSAGES_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcMESSAGES_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcMESSAGES_ID)
            Me.m_dcBANK_DEP_ID = New DataColumn("BANK_DEP_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBANK_DEP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBANK_DEP_ID)
            Me.m_dcBANKRECO_ID = New DataColumn("BANKRECO_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBANKRECO_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBANKRECO_ID)
            Me.m_dcPAYEE_ID = New DataColumn("PAYEE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYEE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYEE_ID)
            Me.m_dcSALETYPE_ID = New DataColumn("SALETYPE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSALETYPE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSALETYPE_ID)
            Me.m_dcMECHANIC_ID = New DataColumn("MECHANIC_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcMECHANIC_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcMECHANIC_ID)
            Me.m_dcKIT_ID = New DataColumn("KIT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcKIT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcKIT_ID)
            Me.m_dcSHOCK_ID = New DataColumn("SHOCK_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSHOCK_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSHOCK_ID)
            Me.m_dcVEHGROUP_ID = New DataColumn("VEHGROUP_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHGROUP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcVEHGROUP_ID)
            Me.m_dcGSTTRANS_ID = New DataColumn("GSTTRANS_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcGSTTRANS_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGSTTRANS_ID)
            Me.m_dcFORMS_ID = New DataColumn("FORMS_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcFORMS_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcFORMS_ID)
            Me.m_dcVHQUOTE_ID = New DataColumn("VHQUOTE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVHQUOTE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcVHQUOTE_ID)
            Me.m_dcVHQUOTEL_ID = New DataColumn("VHQUOTEL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVHQUOTEL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcVHQUOTEL_ID)
            Me.m_dcIMPORT_ID = New DataColumn("IMPORT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcIMPORT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcIMPORT_ID)
            Me.m_dcORDERNUM_ID = New DataColumn("ORDERNUM_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcORDERNUM_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcORDERNUM_ID)
            Me.m_dcFACTORY_ID = New DataColumn("FACTORY_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcFACTORY_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcFACTORY_ID)
            Me.m_dcACSEARCH_ID = New DataColumn("ACSEARCH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcACSEARCH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcACSEARCH_ID)
            Me.m_dcHOLDENVIN_ID = New DataColumn("HOLDENVIN_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcHOLDENVIN_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcHOLDENVIN_ID)
            Me.m_dcVEHSHEDH_ID = New DataColumn("VEHSHEDH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHSHEDH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcVEHSHEDH_ID)
            Me.m_dcVEHSHEDL_ID = New DataColumn("VEHSHEDL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHSHEDL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcVEHSHEDL_ID)
            Me.m_dcPRODDTL_ID = New DataColumn("PRODDTL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRODDTL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPRODDTL_ID)
            Me.m_dcCRYSTAL_ID = New DataColumn("CRYSTAL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcCRYSTAL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcCRYSTAL_ID)
            Me.m_dcVEHDATES_ID = New DataColumn("VEHDATES_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHDATES_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcVEHDATES_ID)
            ' The column name is kept in lower case as written. Name lookups in
            ' DataColumnCollection ignore case when no other column differs only by case, but XML
            ' element names and case-sensitive comparisons elsewhere still see "codes_id".
            Me.m_dccodes_id = New DataColumn("codes_id", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dccodes_id.AllowDBNull = False
            Me.Columns.Add(Me.m_dccodes_id)
            Me.m_dcBRANCHH_ID = New DataColumn("BRANCHH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBRANCHH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBRANCHH_ID)
            Me.m_dcBRANCHL_ID = New DataColumn("BRANCHL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBRANCHL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBRANCHL_ID)
            Me.m_dcWRECKH_ID = New DataColumn("WRECKH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcWRECKH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWRECKH_ID)
            Me.m_dcWRECKL_ID = New DataColumn("WRECKL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcWRECKL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWRECKL_ID)
            Me.m_dcWRECKTRH_ID = New DataColumn("WRECKTRH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcWRECKTRH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWRECKTRH_ID)
            Me.m_dcWRECKTRL_ID = New DataColumn("WRECKTRL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcWRECKTRL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWRECKTRL_ID)
            Me.m_dcGLDISSEC_ID = New DataColumn("GLDISSEC_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcGLDISSEC_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGLDISSEC_ID)
            Me.m_dcPROSPECT_ID = New DataColumn("PROSPECT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPROSPECT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPROSPECT_ID)
            Me.m_dcPROSCALL_ID = New DataColumn("PROSCALL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPROSCALL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPROSCALL_ID)
            Me.m_dcPAYNAME_ID = New DataColumn("PAYNAME_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYNAME_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYNAME_ID)
            Me.m_dcPAYDEDUC_ID = New DataColumn("PAYDEDUC_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYDEDUC_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYDEDUC_ID)
            Me.m_dcPAYSUPER_ID = New DataColumn("PAYSUPER_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYSUPER_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYSUPER_ID)
            Me.m_dcPAYENT_ID = New DataColumn("PAYENT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYENT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYENT_ID)
            Me.m_dcPAYWAGES_ID = New DataColumn("PAYWAGES_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYWAGES_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYWAGES_ID)
            Me.m_dcPAYSUPSE_ID = New DataColumn("PAYSUPSE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYSUPSE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYSUPSE_ID)
            Me.m_dcPAYROLLH_ID = New DataColumn("PAYROLLH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYROLLH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYROLLH_ID)
            Me.m_dcPAYROLLL_ID = New DataColumn("PAYROLLL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYROLLL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYROLLL_ID)
            Me.m_dcPAYROLLI_ID = New DataColumn("PAYROLLI_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYROLLI_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYROLLI_ID)
            Me.m_dcWARRANTH_ID = New DataColumn("WARRANTH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcWARRANTH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWARRANTH_ID)
            Me.m_dcSUPPORT_ID = New DataColumn("SUPPORT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSUPPORT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSUPPORT_ID)
            Me.m_dcSUPPEVNT_ID = New DataColumn("SUPPEVNT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSUPPEVNT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSUPPEVNT_ID)
            Me.m_dcSUPSOLN_ID = New DataColumn("SUPSOLN_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSUPSOLN_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSUPSOLN_ID)
            Me.m_dcPAYWORK_ID = New DataColumn("PAYWORK_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYWORK_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYWORK_ID)
            Me.m_dcPAYHOUR_ID = New DataColumn("PAYHOUR_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYHOUR_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYHOUR_ID)
            Me.m_dcPAYAUTHH_ID = New DataColumn("PAYAUTHH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYAUTHH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYAUTHH_ID)
            Me.m_dcPAYAUTHL_ID = New DataColumn("PAYAUTHL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYAUTHL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPAYAUTHL_ID)
            Me.m_dcPRODCAT_ID = New DataColumn("PRODCAT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRODCAT_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPRODCAT_ID)
            ' VML_ID is the last column, at ordinal 97, giving 98 columns in all. Any column added
            ' after this block is appended at ordinal 98 and leaves existing positions unchanged.
            Me.m_dcVML_ID = New DataColumn("VML_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVML_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcVML_ID)
        End Sub

        ''' <summary>
        ''' Creates a new clsDrIDSYS row
        ''' </summary>
        Public Function NewIDSYSRow() As clsDrIDSYS
            ' The base NewRow routes through NewRowFromBuilder below, which is why this cast
            ' cannot fail. The row it returns is detached, with every column still DBNull, so the
            ' caller must set all values before Rows.Add accepts it.
            Return CType(NewRow, clsDrIDSYS)
        End Function

        ''' <summary>
        ''' Returns a new clsDrIDSYS row
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As DataRow
            ' DataTable calls this for every row it creates, whether through NewRow, loading,
            ' merging or importing. That is what guarantees each row in Rows can be cast to
            ' clsDrIDSYS. The builder is required by the DataRow base constructor and ties the new
            ' row to this table.
            Return New clsDrIDSYS(builder)
        End Function

        ''' <summary>
        ''' Returns the clsDrIDSYS class type
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            ' Tells the base DataTable which row class it holds. It must name the same type that
            ' NewRowFromBuilder constructs, or code relying on the reported type would disagree
            ' with the rows actually created.
            Return GetType(clsDrIDSYS)
        End Function

        ''' <summary>
        ''' Called when a Row has changed
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base call comes first, so handlers of the plain DataTable.RowChanged event run
            ' before the typed IDSYSRowChanged handlers.
            MyBase.OnRowChanged(e)
            ' IDSYSRowChangedEvent is the backing delegate that Visual Basic generates for the
            ' event. RaiseEvent already does nothing when it is Nothing, so this test only skips
            ' building the event arguments when no one is listening.
            If (Not (Me.IDSYSRowChangedEvent) Is Nothing) Then
                ' The cast holds because every row in this table is a clsDrIDSYS. e.Action passes
                ' through the DataRowAction unchanged, for example Add after Rows.Add, Change
                ' after a property setter on an attached row, or Commit after AcceptChanges.
                RaiseEvent IDSYSRowChanged(Me, New clsDtIDSYSRowChangeEventArgs(CType(e.Row, clsDrIDSYS), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Called when a Row is changing
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            ' Runs before the change is applied, so handlers still see the row as it was. Base
            ' handlers run ahead of the typed IDSYSRowChanging handlers, as in OnRowChanged.
            MyBase.OnRowChanging(e)
            ' Same null test as in OnRowChanged, so no arguments object is allocated when nothing
            ' is subscribed.
            If (Not (Me.IDSYSRowChangingEvent) Is Nothing) Then
                RaiseEvent IDSYSRowChanging(Me, New clsDtIDSYSRowChangeEventArgs(CType(e.Row, clsDrIDSYS), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Called when a Row is deleted
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            ' By the time this runs the row is in the Deleted state. A typed handler that reads
            ' e.Row.RECNUM or any other property gets a DeletedRowInaccessibleException, because
            ' the getters read the current version. Such handlers must read values with
            ' DataRowVersion.Original instead.
            MyBase.OnRowDeleted(e)
            If (Not (Me.IDSYSRowDeletedEvent) Is Nothing) Then
                ' The cast to clsDrIDSYS still works on a deleted row; only reading its current
                ' values fails.
                RaiseEvent IDSYSRowDeleted(Me, New clsDtIDSYSRowChangeEventArgs(CType(e.Row, clsDrIDSYS), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Called when a Row is deleting
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            ' Raised before the delete takes effect, so the row's current values are still
            ' readable here through the typed properties.
            MyBase.OnRowDeleting(e)
            If (Not (Me.IDSYSRowDeletingEvent) Is Nothing) Then
                RaiseEvent IDSYSRowDeleting(Me, New clsDtIDSYSRowChangeEventArgs(CType(e.Row, clsDrIDSYS), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Removes a clsDrIDSYS row
        ''' </summary>
        ''' <param name="row">clsDrIDSYS row to remove</param>
        Public Sub RemoveIDSYSRow(ByVal row As clsDrIDSYS)
            ' Rows.Remove takes the row out of the table at once instead of marking it Deleted, as
            ' row.Delete would. A removed row that was already saved therefore leaves no pending
            ' delete for a data adapter to send back to the database.
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Signature shared by the four typed row events. The sender passed by the On* overrides is
        ''' always this table, and e carries the row already cast to clsDrIDSYS together with the
        ''' DataRowAction.
        ''' </summary>
        Public Delegate Sub IDSYSRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtIDSYSRowChangeEventArgs)

    End Class

    Partial Friend Class clsDrIDSYS
        Inherits DataRow

        ''' <summary>
        ''' Back-reference to the owning typed table, set once in the constructor. Each property
        ''' uses it to reach its column instead of casting Me.Table on every read or write.
        ''' </summary>
        Private m_dtIDSYS As clsDtIDSYS

        ''' <summary>
        ''' Initialises the DataRow class attributes
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            ' The DataRowBuilder can only be produced by the table's own row-creation path. It is
            ' what sets Me.Table before the next line reads it.
            MyBase.New(rb)
            ' This cast relies on NewRowFromBuilder being the only caller, so Me.Table is always a
            ' clsDtIDSYS. Constructing the row against any other table would throw an
            ' InvalidCastException here.
            Me.m_dtIDSYS = CType(Me.Table, clsDtIDSYS)
        End Sub

        ''' <summary>
        ''' Gets or sets the RECNUM value
        ''' </summary>
        Public Property RECNUM() As Integer
            Get
                ' The DataColumn indexer returns the current version boxed as Object, and CInt
                ' unboxes it. A stored 42 comes back as 42. If the row is detached and RECNUM was
                ' never set, the value is DBNull and CInt throws an InvalidCastException instead
                ' of returning 0.
                Return CInt(Me(Me.m_dtIDSYS.RECNUMColumn))
            End Get
            Set(ByVal value As Integer)
                ' On a row already in the table, this assignment raises RowChanging and RowChanged
                ' with Action Change, unless the row is inside BeginEdit. In that case the events
                ' wait until EndEdit.
                Me(Me.m_dtIDSYS.RECNUMColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the PRODUCT_ID value
        ''' </summary>
        Public Property PRODUCT_ID() As Integer
            Get
                ' PRODUCT_ID is ordinal 1. The getter follows the same path as RECNUM, so an unset
                ' value on a detached row throws rather than reading as zero.
                Return CInt(Me(Me.m_dtIDSYS.PRODUCT_IDColumn))
            End Get
            Set(ByVal value As Integer)
                ' The value is stored as a boxed Int32 that already matches the column type, so
                ' the column performs no conversion.
                Me(Me.m_dtIDSYS.PRODUCT_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the PROMOH_ID value
        ''' </summary>
        Public Property PROMOH_ID() As Integer
            Get
                ' PROMOH_ID is ordinal 2. Reading it after the row is deleted throws, as with
                ' every getter here, because the current version no longer exists.
                Return CInt(Me(Me.m_dtIDSYS.PROMOH_IDColumn))
            End Get
            Set(ByVal value As Integer)
                ' Assigning the value it already holds still goes through the indexer and still
                ' raises the change events for an attached row.
                Me(Me.m_dtIDSYS.PROMOH_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the PRODGRP_ID value
        ''' </summary>
        Public Property PRODGRP_ID() As Integer
            Get
                ' PRODGRP_ID is ordinal 3. The getter reads only the current version, so the
                ' original value of a modified row needs a versioned indexer call instead.
                Return CInt(Me(Me.m_dtIDSYS.PRODGRP_IDColumn))
            End Get
            Set(ByVal value As Integer)
                ' While a typed IDSYSRowChanging handler is running for this row, setting another
                ' property from inside it raises a fresh change notification.
                Me(Me.m_dtIDSYS.PRODGRP_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the PAYTYPES_ID value
        ''' </summary>
        Public Property PAYTYPES_ID() As Integer
            Get
                ' PAYTYPES_ID is ordinal 4. CInt unboxes the Int32 without range checks, because
                ' the column can only ever hold Int32 values.
                Return CInt(Me(Me.m_dtIDSYS.PAYTYPES_IDColumn))
            End Get
            Set(ByVal value As Integer)
                ' The value is written through the same column accessor that the getter reads, so
                ' a value set here reads back unchanged until the row is rejected or changed
                ' again.
                Me(Me.m_dtIDSYS.PAYTYPES_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the SALESMAN_ID value
        ''' </summary>
        Public Property SALESMAN_ID() As Integer
            Get
                ' SALESMAN_ID is ordinal 5, the sixth column added in InitClass. Its getter fails
                ' on DBNull and on deleted rows exactly like the others.
                Return CInt(Me(Me.m_dtIDSYS.SALESMAN_IDColumn))
            End Get
            Set(ByVal value As Integer)
                ' As with every setter here, this changes the row's RowState from Unchanged to
                ' Modified on an attached row, so the row is picked up by GetChanges and by a data
                ' adapter update.
                Me(Me.m_dtIDSYS.SALESMAN_IDColumn) = value
            End Set
        End Property

    End Class

End Class
