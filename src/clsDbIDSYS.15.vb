Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbIDSYS
    Inherits DataSet

    Partial Friend Class clsDtIDSYS
        Inherits TypedTableBase(Of clsDrIDSYS)

#Region "Variables"
        ''' <summary>
        ''' One cached DataColumn for each counter column in the IDSYS table, plus RECNUM. Callers
        ''' use the column properties below to reach a column directly instead of looking it up by
        ''' name. Every field starts as Nothing; the constructors below are what lead to them being
        ''' set.
        ''' </summary>
        Private m_dcRECNUM As DataColumn
        ''' <summary>
        ''' Each field is read by exactly one property further down, named by dropping the m_dc
        ''' prefix and adding Column, so m_dcPRODUCT_ID is returned by PRODUCT_IDColumn and
        ''' m_dcRECNUM by RECNUMColumn. Renaming a field therefore also means editing the Get of
        ''' that one property.
        ''' </summary>
        Private m_dcPRODUCT_ID As DataColumn
        Private m_dcPROMOH_ID As DataColumn
        Private m_dcPRODGRP_ID As DataColumn
        Private m_dcPAYTYPES_ID As DataColumn
        Private m_dcSALESMAN_ID As DataColumn
        Private m_dcSHIFTH_ID As DataColumn
        Private m_dcTILL_ID As DataColumn
        Private m_dcDEPOSITS_ID As DataColumn
        Private m_dcECMAKE_ID As DataColumn
        Private m_dcECMODEL_ID As DataColumn
        Private m_dcECGROUP_ID As DataColumn
        Private m_dcECITEM_ID As DataColumn
        Private m_dcORDERH_ID As DataColumn
        Private m_dcORDERL_ID As DataColumn
        Private m_dcTAXTYPE_ID As DataColumn
        ''' <summary>
        ''' Every field is Private, so code outside this class can reach a column only through its
        ''' read-only property. No property has a setter, so callers cannot replace the cached
        ''' DataColumn with another one.
        ''' </summary>
        Private m_dcCOMPANY_ID As DataColumn
        Private m_dcBRANCH_ID As DataColumn
        Private m_dcACCOUNT_ID As DataColumn
        Private m_dcCONTACT_ID As DataColumn
        Private m_dcMATRIXH_ID As DataColumn
        Private m_dcMATRIXI_ID As DataColumn
        Private m_dcACMATRIX_ID As DataColumn
        Private m_dcGLCHART_ID As DataColumn
        Private m_dcGLTRAN_ID As DataColumn
        Private m_dcSTDJNLG_ID As DataColumn
        Private m_dcSTDJNLH_ID As DataColumn
        Private m_dcSTDJNL_ID As DataColumn
        Private m_dcTRANSB_ID As DataColumn
        Private m_dcTRANSH_ID As DataColumn
        Private m_dcTRANSL_ID As DataColumn
        Private m_dcJOURNALH_ID As DataColumn
        Private m_dcJOURNAL_ID As DataColumn
        Private m_dcGLGROUP_ID As DataColumn
        Private m_dcDEPT_ID As DataColumn
        Private m_dcFRANCHIS_ID As DataColumn
        Private m_dcBANK_ID As DataColumn
        ''' <summary>
        ''' A few names have an extra underscore inside the stem, such as m_dcBANK_FEE_ID,
        ''' m_dcCHQ_DEP_ID and m_dcBANK_DEP_ID. Their properties keep the same spelling, for example
        ''' BANK_FEE_IDColumn, so the rule of removing the prefix and adding Column still works for
        ''' them.
        ''' </summary>
        Private m_dcBANK_FEE_ID As DataColumn
        Private m_dcBANRECH_ID As DataColumn
        Private m_dcBANKRECL_ID As DataColumn
        Private m_dcVEHICLE_ID As DataColumn
        Private m_dcPLGROUP_ID As DataColumn
        Private m_dcCHQ_DEP_ID As DataColumn
        Private m_dcACGROUP_ID As DataColumn
        Private m_dcACAREA_ID As DataColumn
        Private m_dcCOURIER_ID As DataColumn
        Private m_dcMESSAGES_ID As DataColumn
        Private m_dcBANK_DEP_ID As DataColumn
        Private m_dcBANKRECO_ID As DataColumn
        Private m_dcPAYEE_ID As DataColumn
        Private m_dcSALETYPE_ID As DataColumn
        Private m_dcMECHANIC_ID As DataColumn
        Private m_dcKIT_ID As DataColumn
        Private m_dcSHOCK_ID As DataColumn
        Private m_dcVEHGROUP_ID As DataColumn
        ''' <summary>
        ''' Adding a counter column takes two edits: a Private field in this region and a matching
        ''' read-only property under Public Methods. Nothing else here returns a field, so a field
        ''' with no property is unreachable from outside the class.
        ''' </summary>
        Private m_dcGSTTRANS_ID As DataColumn
        Private m_dcFORMS_ID As DataColumn
        Private m_dcVHQUOTE_ID As DataColumn
        Private m_dcVHQUOTEL_ID As DataColumn
        Private m_dcIMPORT_ID As DataColumn
        Private m_dcORDERNUM_ID As DataColumn
        Private m_dcFACTORY_ID As DataColumn
        Private m_dcACSEARCH_ID As DataColumn
        Private m_dcHOLDENVIN_ID As DataColumn
        Private m_dcVEHSHEDH_ID As DataColumn
        Private m_dcVEHSHEDL_ID As DataColumn
        Private m_dcPRODDTL_ID As DataColumn
        Private m_dcCRYSTAL_ID As DataColumn
        ''' <summary>
        ''' m_dcVEHDATES_ID ends the uppercase run before the one lowercase field. The properties
        ''' below keep the same break, with codes_idColumn coming right after VEHDATES_IDColumn.
        ''' </summary>
        Private m_dcVEHDATES_ID As DataColumn
        ''' <summary>
        ''' Unlike the other fields, this one and its property use a lowercase name. The name is
        ''' kept exactly as it is so it matches its column.
        ''' </summary>
        Private m_dccodes_id As DataColumn
        ''' <summary>
        ''' The uppercase pattern starts again here, so codes_id is the only field whose stem is
        ''' written in lowercase.
        ''' </summary>
        Private m_dcBRANCHH_ID As DataColumn
        Private m_dcBRANCHL_ID As DataColumn
        Private m_dcWRECKH_ID As DataColumn
        Private m_dcWRECKL_ID As DataColumn
        Private m_dcWRECKTRH_ID As DataColumn
        Private m_dcWRECKTRL_ID As DataColumn
        Private m_dcGLDISSEC_ID As DataColumn
        Private m_dcPROSPECT_ID As DataColumn
        Private m_dcPROSCALL_ID As DataColumn
        Private m_dcPAYNAME_ID As DataColumn
        Private m_dcPAYDEDUC_ID As DataColumn
        Private m_dcPAYSUPER_ID As DataColumn
        Private m_dcPAYENT_ID As DataColumn
        Private m_dcPAYWAGES_ID As DataColumn
        Private m_dcPAYSUPSE_ID As DataColumn
        Private m_dcPAYROLLH_ID As DataColumn
        Private m_dcPAYROLLL_ID As DataColumn
        Private m_dcPAYROLLI_ID As DataColumn
        Private m_dcWARRANTH_ID As DataColumn
        Private m_dcSUPPORT_ID As DataColumn
        Private m_dcSUPPEVNT_ID As DataColumn
        Private m_dcSUPSOLN_ID As DataColumn
        Private m_dcPAYWORK_ID As DataColumn
        Private m_dcPAYHOUR_ID As DataColumn
        Private m_dcPAYAUTHH_ID As DataColumn
        Private m_dcPAYAUTHL_ID As DataColumn
        Private m_dcPRODCAT_ID As DataColumn
        ''' <summary>
        ''' m_dcVML_ID is the last field, and VML_IDColumn is the last column property. Counting
        ''' RECNUM and codes_id, each field in this region has exactly one property under Public
        ''' Methods, and each of those properties has exactly one field.
        ''' </summary>
        Private m_dcVML_ID As DataColumn
#End Region

#Region "Event Handlers"
        ''' <summary>
        ''' These four events share the IDSYSRowChangeEventHandler delegate. They are declared
        ''' separately from the DataTable's own RowChanging, RowChanged, RowDeleting and RowDeleted
        ''' events.
        ''' </summary>
        Public Event IDSYSRowChanging As IDSYSRowChangeEventHandler
        ''' <summary>
        ''' All four events use the same delegate type. One handler method whose signature matches
        ''' IDSYSRowChangeEventHandler can therefore be attached to any of them with AddHandler or a
        ''' Handles clause.
        ''' </summary>
        Public Event IDSYSRowChanged As IDSYSRowChangeEventHandler
        Public Event IDSYSRowDeleting As IDSYSRowChangeEventHandler
        ''' <summary>
        ''' Under Visual Basic rules, an event declared like these can be raised only by a
        ''' RaiseEvent statement inside this class. A handler attached here runs only when such a
        ''' statement executes, whatever the base DataTable's own row events do.
        ''' </summary>
        Public Event IDSYSRowDeleted As IDSYSRowChangeEventHandler
#End Region

#Region "Core Functions"
        ''' <summary>
        ''' Builds an empty IDSYS table.
        ''' </summary>
        Public Sub New()
            ' MyBase.New() runs the TypedTableBase constructor, which produces a table with no
            ' columns and no rows. The name and everything after it are applied on top of that
            ' empty table.
            MyBase.New()
            ' The table name is fixed as "IDSYS" before initialization, so anything InitClass does
            ' already sees the final name.
            Me.TableName = "IDSYS"
            ' InitClass runs between BeginInit and EndInit, so the table stays in its
            ' initialization state until every step inside InitClass has finished.
            Me.BeginInit()
            ' Of the three constructors, only this one calls InitClass. The copy constructor calls
            ' neither InitClass nor InitVars, and the deserializing constructor calls only
            ' InitVars, so anything that relies on InitClass having run holds only for tables
            ' built here.
            Me.InitClass()
            ' BeginInit and EndInit are not wrapped in Try/Finally. If InitClass throws, EndInit
            ' is skipped and the exception leaves the constructor, so the caller gets no table.
            Me.EndInit()
        End Sub
        ''' <summary>
        ''' Copies only table-level settings from an existing table. It does not call InitClass or
        ''' InitVars, so the column fields stay Nothing unless something else sets them after
        ''' construction.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            ' The new table starts from an empty base table. Nothing below copies columns, rows or
            ' constraints from the source table, only the table-level settings that follow.
            MyBase.New()
            ' The name is copied as it is, so a table built this way can have a name other than
            ' "IDSYS". Passing Nothing for table throws a NullReferenceException on this line,
            ' before any setting is copied.
            Me.TableName = table.TableName
            ' table.DataSet is read without a check, so the source table must belong to a DataSet
            ' or this line throws a NullReferenceException. Case sensitivity is copied only when
            ' it differs from the owning DataSet, so a matching value keeps following the DataSet
            ' instead of being fixed on this table.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then _
                Me.CaseSensitive = table.CaseSensitive
            ' Locales are compared by their ToString names rather than as objects, so two culture
            ' objects with the same name count as equal. As with case sensitivity, the locale is
            ' set here only when it differs from the DataSet's.
            If table.Locale.ToString() <> table.DataSet.Locale.ToString() Then _
                Me.Locale = table.Locale
            ' The namespace is also copied only when it differs from the DataSet's, which leaves
            ' an inherited namespace unset here.
            If table.Namespace <> table.DataSet.Namespace Then _
                Me.Namespace = table.Namespace
            ' Prefix and MinimumCapacity are copied every time, with no comparison against the
            ' DataSet.
            Me.Prefix = table.Prefix
            ' MinimumCapacity only sets the starting space reserved for rows, and copying it
            ' brings no rows across. For example, a source table with MinimumCapacity 50 and 10
            ' rows gives a new table with a capacity hint of 50 and a Count of 0.
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        ''' <summary>
        ''' Used when the table is deserialized. MyBase.New rebuilds the table from info first, so
        ''' InitVars runs only after the restored columns exist.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' The base constructor rebuilds the table's schema and data from the serialized
            ' information. Because this constructor is Protected, only this class, classes derived
            ' from it, or the serializer through reflection can call it.
            MyBase.New(info, context)
            ' InitVars runs only after MyBase.New has returned, so the restored columns already
            ' exist when it runs. InitClass is not called here, unlike in the parameterless
            ' constructor.
            Me.InitVars()
        End Sub
#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Each column property returns its cached field unchanged. The result is Nothing if the
        ''' table was built by a path that never set that field.
        ''' </summary>
        Public ReadOnly Property RECNUMColumn() As DataColumn
            Get
                Return m_dcRECNUM
            End Get
        End Property
        ''' <summary>
        ''' Like RECNUMColumn, this getter does no lookup and no null check. Repeated calls return
        ''' the same DataColumn reference until the field is assigned again, and reading a member
        ''' such as ColumnName from the result throws a NullReferenceException when the field is
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property PRODUCT_IDColumn() As DataColumn
            Get
                Return m_dcPRODUCT_ID
            End Get
        End Property
        Public ReadOnly Property PROMOH_IDColumn() As DataColumn
            Get
                Return m_dcPROMOH_ID
            End Get
        End Property
        Public ReadOnly Property PRODGRP_IDColumn() As DataColumn
            Get
                Return m_dcPRODGRP_ID
            End Get
        End Property
        Public ReadOnly Property PAYTYPES_IDColumn() As DataColumn
            Get
                Return m_dcPAYTYPES_ID
            End Get
        End Property
        Public ReadOnly Property SALESMAN_IDColumn() As DataColumn
            Get
                Return m_dcSALESMAN_ID
            End Get
        End Property
        Public ReadOnly Property SHIFTH_IDColumn() As DataColumn
            Get
                Return m_dcSHIFTH_ID
            End Get
        End Property
        ''' <summary>
        ''' Each column property is ReadOnly and takes no parameters, so it is a plain member access
        ''' such as table.TILL_IDColumn. The result can be used anywhere a DataColumn is accepted,
        ''' for example row(table.TILL_IDColumn). That row indexer throws an ArgumentNullException
        ''' when the property returns Nothing.
        ''' </summary>
        Public ReadOnly Property TILL_IDColumn() As DataColumn
            Get
                Return m_dcTILL_ID
            End Get
        End Property
        Public ReadOnly Property DEPOSITS_IDColumn() As DataColumn
            Get
                Return m_dcDEPOSITS_ID
            End Get
        End Property
        Public ReadOnly Property ECMAKE_IDColumn() As DataColumn
            Get
                Return m_dcECMAKE_ID
            End Get
        End Property
        Public ReadOnly Property ECMODEL_IDColumn() As DataColumn
            Get
                Return m_dcECMODEL_ID
            End Get
        End Property
        Public ReadOnly Property ECGROUP_IDColumn() As DataColumn
            Get
                Return m_dcECGROUP_ID
            End Get
        End Property
        Public ReadOnly Property ECITEM_IDColumn() As DataColumn
            Get
                Return m_dcECITEM_ID
            End Get
        End Property
        Public ReadOnly Property ORDERH_IDColumn() As DataColumn
            Get
                Return m_dcORDERH_ID
            End Get
        End Property
        Public ReadOnly Property ORDERL_IDColumn() As DataColumn
            Get
                Return m_dcORDERL_ID
            End Get
        End Property
        Public ReadOnly Property TAXTYPE_IDColumn() As DataColumn
            Get
                Return m_dcTAXTYPE_ID
            End Get
        End Property
        Public ReadOnly Property COMPANY_IDColumn() As DataColumn
            Get
                Return m_dcCOMPANY_ID
            End Get
        End Property
        Public ReadOnly Property BRANCH_IDColumn() As DataColumn
            Get
                Return m_dcBRANCH_ID
            End Get
        End Property
        Public ReadOnly Property ACCOUNT_IDColumn() As DataColumn
            Get
                Return m_dcACCOUNT_ID
            End Get
        End Property
        Public ReadOnly Property CONTACT_IDColumn() As DataColumn
            Get
                Return m_dcCONTACT_ID
            End Get
        End Property
        Public ReadOnly Property MATRIXH_IDColumn() As DataColumn
            Get
                Return m_dcMATRIXH_ID
            End Get
        End Property
        Public ReadOnly Property MATRIXI_IDColumn() As DataColumn
            Get
                Return m_dcMATRIXI_ID
            End Get
        End Property
        Public ReadOnly Property ACMATRIX_IDColumn() As DataColumn
            Get
                Return m_dcACMATRIX_ID
            End Get
        End Property
        Public ReadOnly Property GLCHART_IDColumn() As DataColumn
            Get
                Return m_dcGLCHART_ID
            End Get
        End Property
        Public ReadOnly Property GLTRAN_IDColumn() As DataColumn
            Get
                Return m_dcGLTRAN_ID
            End Get
        End Property
        Public ReadOnly Property STDJNLG_IDColumn() As DataColumn
            Get
                Return m_dcSTDJNLG_ID
            End Get
        End Property
        Public ReadOnly Property STDJNLH_IDColumn() As DataColumn
            Get
                Return m_dcSTDJNLH_ID
            End Get
        End Property
        Public ReadOnly Property STDJNL_IDColumn() As DataColumn
            Get
                Return m_dcSTDJNL_ID
            End Get
        End Property
        Public ReadOnly Property TRANSB_IDColumn() As DataColumn
            Get
                Return m_dcTRANSB_ID
            End Get
        End Property
        Public ReadOnly Property TRANSH_IDColumn() As DataColumn
            Get
                Return m_dcTRANSH_ID
            End Get
        End Property
        Public ReadOnly Property TRANSL_IDColumn() As DataColumn
            Get
                Return m_dcTRANSL_ID
            End Get
        End Property
        Public ReadOnly Property JOURNALH_IDColumn() As DataColumn
            Get
                Return m_dcJOURNALH_ID
            End Get
        End Property
        Public ReadOnly Property JOURNAL_IDColumn() As DataColumn
            Get
                Return m_dcJOURNAL_ID
            End Get
        End Property
        Public ReadOnly Property GLGROUP_IDColumn() As DataColumn
            Get
                Return m_dcGLGROUP_ID
            End Get
        End Property
        Public ReadOnly Property DEPT_IDColumn() As DataColumn
            Get
                Return m_dcDEPT_ID
            End Get
        End Property
        Public ReadOnly Property FRANCHIS_IDColumn() As DataColumn
            Get
                Return m_dcFRANCHIS_ID
            End Get
        End Property
        Public ReadOnly Property BANK_IDColumn() As DataColumn
            Get
                Return m_dcBANK_ID
            End Get
        End Property
        Public ReadOnly Property BANK_FEE_IDColumn() As DataColumn
            Get
                Return m_dcBANK_FEE_ID
            End Get
        End Property
        Public ReadOnly Property BANRECH_IDColumn() As DataColumn
            Get
                Return m_dcBANRECH_ID
            End Get
        End Property
        Public ReadOnly Property BANKRECL_IDColumn() As DataColumn
            Get
                Return m_dcBANKRECL_ID
            End Get
        End Property
        Public ReadOnly Property VEHICLE_IDColumn() As DataColumn
            Get
                Return m_dcVEHICLE_ID
            End Get
        End Property
        Public ReadOnly Property PLGROUP_IDColumn() As DataColumn
            Get
                Return m_dcPLGROUP_ID
            End Get
        End Property
        Public ReadOnly Property CHQ_DEP_IDColumn() As DataColumn
            Get
                Return m_dcCHQ_DEP_ID
            End Get
        End Property
        Public ReadOnly Property ACGROUP_IDColumn() As DataColumn
            Get
                Return m_dcACGROUP_ID
            End Get
        End Property
        Public ReadOnly Property ACAREA_IDColumn() As DataColumn
            Get
                Return m_dcACAREA_ID
            End Get
        End Property
        Public ReadOnly Property COURIER_IDColumn() As DataColumn
            Get
                Return m_dcCOURIER_ID
            End Get
        End Property
        Public ReadOnly Property MESSAGES_IDColumn() As DataColumn
            Get
                Return m_dcMESSAGES_ID
            End Get
        End Property
        Public ReadOnly Property BANK_DEP_IDColumn() As DataColumn
            Get
                Return m_dcBANK_DEP_ID
            End Get
        End Property
        Public ReadOnly Property BANKRECO_IDColumn() As DataColumn
            Get
                Return m_dcBANKRECO_ID
            End Get
        End Property
        Public ReadOnly Property PAYEE_IDColumn() As DataColumn
            Get
                Return m_dcPAYEE_ID
            End Get
        End Property
        Public ReadOnly Property SALETYPE_IDColumn() As DataColumn
            Get
                Return m_dcSALETYPE_ID
            End Get
        End Property
        Public ReadOnly Property MECHANIC_IDColumn() As DataColumn
            Get
                Return m_dcMECHANIC_ID
            End Get
        End Property
        Public ReadOnly Property KIT_IDColumn() As DataColumn
            Get
                Return m_dcKIT_ID
            End Get
        End Property
        Public ReadOnly Property SHOCK_IDColumn() As DataColumn
            Get
                Return m_dcSHOCK_ID
            End Get
        End Property
        Public ReadOnly Property VEHGROUP_IDColumn() As DataColumn
            Get
                Return m_dcVEHGROUP_ID
            End Get
        End Property
        Public ReadOnly Property GSTTRANS_IDColumn() As DataColumn
            Get
                Return m_dcGSTTRANS_ID
            End Get
        End Property
        Public ReadOnly Property FORMS_IDColumn() As DataColumn
            Get
                Return m_dcFORMS_ID
            End Get
        End Property
        Public ReadOnly Property VHQUOTE_IDColumn() As DataColumn
            Get
                Return m_dcVHQUOTE_ID
            End Get
        End Property
        Public ReadOnly Property VHQUOTEL_IDColumn() As DataColumn
            Get
                Return m_dcVHQUOTEL_ID
            End Get
        End Property
        Public ReadOnly Property IMPORT_IDColumn() As DataColumn
            Get
                Return m_dcIMPORT_ID
            End Get
        End Property
        Public ReadOnly Property ORDERNUM_IDColumn() As DataColumn
            Get
                Return m_dcORDERNUM_ID
            End Get
        End Property
        Public ReadOnly Property FACTORY_IDColumn() As DataColumn
            Get
                Return m_dcFACTORY_ID
            End Get
        End Property
        Public ReadOnly Property ACSEARCH_IDColumn() As DataColumn
            Get
                Return m_dcACSEARCH_ID
            End Get
        End Property
        Public ReadOnly Property HOLDENVIN_IDColumn() As DataColumn
            Get
                Return m_dcHOLDENVIN_ID
            End Get
        End Property
        Public ReadOnly Property VEHSHEDH_IDColumn() As DataColumn
            Get
                Return m_dcVEHSHEDH_ID
            End Get
        End Property
        Public ReadOnly Property VEHSHEDL_IDColumn() As DataColumn
            Get
                Return m_dcVEHSHEDL_ID
            End Get
        End Property
        Public ReadOnly Property PRODDTL_IDColumn() As DataColumn
            Get
                Return m_dcPRODDTL_ID
            End Get
        End Property
        Public ReadOnly Property CRYSTAL_IDColumn() As DataColumn
            Get
                Return m_dcCRYSTAL_ID
            End Get
        End Property
        Public ReadOnly Property VEHDATES_IDColumn() As DataColumn
            Get
                Return m_dcVEHDATES_ID
            End Get
        End Property
        ''' <summary>
        ''' Visual Basic identifiers are not case-sensitive, so writing CODES_IDColumn or
        ''' codes_idColumn reaches this same property. For the same reason, no other parameterless
        ''' member of this class can be named CODES_IDColumn.
        ''' </summary>
        Public ReadOnly Property codes_idColumn() As DataColumn
            Get
                Return m_dccodes_id
            End Get
        End Property
        Public ReadOnly Property BRANCHH_IDColumn() As DataColumn
            Get
                Return m_dcBRANCHH_ID
            End Get
        End Property
        Public ReadOnly Property BRANCHL_IDColumn() As DataColumn
            Get
                Return m_dcBRANCHL_ID
            End Get
        End Property
        Public ReadOnly Property WRECKH_IDColumn() As DataColumn
            Get
                Return m_dcWRECKH_ID
            End Get
        End Property
        Public ReadOnly Property WRECKL_IDColumn() As DataColumn
            Get
                Return m_dcWRECKL_ID
            End Get
        End Property
        Public ReadOnly Property WRECKTRH_IDColumn() As DataColumn
            Get
                Return m_dcWRECKTRH_ID
            End Get
        End Property
        Public ReadOnly Property WRECKTRL_IDColumn() As DataColumn
            Get
                Return m_dcWRECKTRL_ID
            End Get
        End Property
        Public ReadOnly Property GLDISSEC_IDColumn() As DataColumn
            Get
                Return m_dcGLDISSEC_ID
            End Get
        End Property
        Public ReadOnly Property PROSPECT_IDColumn() As DataColumn
            Get
                Return m_dcPROSPECT_ID
            End Get
        End Property
        Public ReadOnly Property PROSCALL_IDColumn() As DataColumn
            Get
                Return m_dcPROSCALL_ID
            End Get
        End Property
        Public ReadOnly Property PAYNAME_IDColumn() As DataColumn
            Get
                Return m_dcPAYNAME_ID
            End Get
        End Property
        Public ReadOnly Property PAYDEDUC_IDColumn() As DataColumn
            Get
                Return m_dcPAYDEDUC_ID
            End Get
        End Property
        Public ReadOnly Property PAYSUPER_IDColumn() As DataColumn
            Get
                Return m_dcPAYSUPER_ID
            End Get
        End Property
        Public ReadOnly Property PAYENT_IDColumn() As DataColumn
            Get
                Return m_dcPAYENT_ID
            End Get
        End Property
        Public ReadOnly Property PAYWAGES_IDColumn() As DataColumn
            Get
                Return m_dcPAYWAGES_ID
            End Get
        End Property
        Public ReadOnly Property PAYSUPSE_IDColumn() As DataColumn
            Get
                Return m_dcPAYSUPSE_ID
            End Get
        End Property
        Public ReadOnly Property PAYROLLH_IDColumn() As DataColumn
            Get
                Return m_dcPAYROLLH_ID
            End Get
        End Property
        Public ReadOnly Property PAYROLLL_IDColumn() As DataColumn
            Get
                Return m_dcPAYROLLL_ID
            End Get
        End Property
        Public ReadOnly Property PAYROLLI_IDColumn() As DataColumn
            Get
                Return m_dcPAYROLLI_ID
            End Get
        End Property
        Public ReadOnly Property WARRANTH_IDColumn() As DataColumn
            Get
                Return m_dcWARRANTH_ID
            End Get
        End Property
        Public ReadOnly Property SUPPORT_IDColumn() As DataColumn
            Get
                Return m_dcSUPPORT_ID
            End Get
        End Property
        Public ReadOnly Property SUPPEVNT_IDColumn() As DataColumn
            Get
                Return m_dcSUPPEVNT_ID
            End Get
        End Property
        Public ReadOnly Property SUPSOLN_IDColumn() As DataColumn
            Get
                Return m_dcSUPSOLN_ID
            End Get
        End Property
        ''' <summary>
        ''' These properties return the table's own DataColumn objects, not copies. A caller that
        ''' changes one, for example its DefaultValue or ReadOnly flag, changes that column in this
        ''' table for every other user of it.
        ''' </summary>
        Public ReadOnly Property PAYWORK_IDColumn() As DataColumn
            Get
                Return m_dcPAYWORK_ID
            End Get
        End Property
        Public ReadOnly Property PAYHOUR_IDColumn() As DataColumn
            Get
                Return m_dcPAYHOUR_ID
            End Get
        End Property
        Public ReadOnly Property PAYAUTHH_IDColumn() As DataColumn
            Get
                Return m_dcPAYAUTHH_ID
            End Get
        End Property
        Public ReadOnly Property PAYAUTHL_IDColumn() As DataColumn
            Get
                Return m_dcPAYAUTHL_ID
            End Get
        End Property
        Public ReadOnly Property PRODCAT_IDColumn() As DataColumn
            Get
                Return m_dcPRODCAT_ID
            End Get
        End Property
        ''' <summary>
        ''' Like every column property in this region, VML_IDColumn returns its field unchanged. The
        ''' properties appear in the same order as the fields under Variables, which makes a field
        ''' without a property easy to spot.
        ''' </summary>
        Public ReadOnly Property VML_IDColumn() As DataColumn
            Get
                Return m_dcVML_ID
            End Get
        End Property
        ''' <summary>
        ''' This is the same number as Rows.Count. It includes rows marked Deleted, because the Rows
        ''' collection keeps them until AcceptChanges is called.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                ' Deleting a row that is still Added removes it from Rows at once, but deleting an
                ' Unchanged row only marks it Deleted. For example, with two rows after
                ' AcceptChanges, calling Delete on one leaves Count at 2 until AcceptChanges runs
                ' again, and then Count is 1. Because Count is an instance property, Visual Basic
                ' binds table.Count to it rather than to the LINQ Count extension.
                Return Me.Rows.Count
            End Get
        End Property
        ''' <summary>
        ''' The index must be from 0 to Count - 1; anything outside that range makes the Rows
        ''' collection throw. The CType throws an InvalidCastException if the row at that position
        ''' is not a clsDrIDSYS.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrIDSYS
            Get
                ' Rows(index) returns a plain DataRow, and CType converts it to the typed row, so
                ' callers can write table(i) without their own cast. With a Count of 3 the valid
                ' indexes are 0, 1 and 2, and table(3) or table(-1) makes the Rows collection
                ' throw an IndexOutOfRangeException. A row in the Deleted state is still returned,
                ' but reading its current values throws a DeletedRowInaccessibleException.
                Return (CType(Me.Rows(index), clsDrIDSYS))
            End Get
        End Property
        ''' <summary>
        ''' The row must come from this table's own NewRow and must not already be in any table, or
        ''' Rows.Add throws an ArgumentException. Adding the row raises the table's RowChanging and
        ''' RowChanged notifications.
        ''' </summary>
        Public Sub AddIDSYSRow(ByVal row As clsDrIDSYS)
            ' After the add, the row's RowState is Added until AcceptChanges is called. Passing
            ' Nothing throws an ArgumentNullException. Column constraints such as uniqueness or
            ' AllowDBNull are checked during the add, so a row that breaks one makes Rows.Add
            ' throw and is not kept in the table. Count goes up by one only when the call
            ' succeeds.
            Me.Rows.Add(row)
        End Sub
#End Region

    End Class

End Class
