' Provides a typed table of account rows, nested in clsDbACCOUNT, on top of TypedTableBase(Of
' clsDrACCOUNT). Its many ...Column properties expose stored DataColumn fields, so callers reach a
' column without looking it up by name. Rows come in through the two AddACCOUNTRow overloads and
' are read back as clsDrACCOUNT through the default Item property. Clone and CreateInstance work
' as a pair: the base Clone builds the copy through CreateInstance, and Clone then runs InitVars
' on that copy, the same step the serialization constructor runs after the base has restored its
' state.
Partial Friend NotInheritable Class clsDbACCOUNT

    Partial Friend Class clsDtACCOUNT
        Inherits Global.System.Data.TypedTableBase(Of clsDrACCOUNT)

        ''' <summary>
        ''' Builds a typed table that takes its settings from an existing DataTable. Only
        ''' table-level properties are copied here, not columns or rows. The source table must
        ''' belong to a DataSet, because table.DataSet is read for each comparison and reading a
        ''' member of Nothing throws NullReferenceException.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            ' Starts from the base's empty typed table, and the lines below then overwrite its
            ' defaults one property at a time.
            MyBase.New()
            Me.TableName = table.TableName
            ' CaseSensitive is copied only when it differs from the owning DataSet's setting. When
            ' it matches, the new table is left on its default and is not pinned to a copied
            ' value.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Cultures are compared by their ToString names. For example, "en-AU" on both the
            ' table and its DataSet means no copy is made, while "en-AU" against "en-US" copies
            ' the table's Locale.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' Namespace follows the same rule: it is copied only when the table overrides the
            ' DataSet's namespace.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied whatever the DataSet holds, with no
            ' comparison, so a source capacity of 200 gives the new table a capacity of 200.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Restores the table from serialized data. The base constructor rebuilds the schema and
        ''' rows from info, and InitVars must run after it, because until then the column fields
        ''' behind the ...Column properties have not been set up for the restored columns.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Returns the stored field directly, with no search of Columns by name. Whatever the field
        ''' holds is what callers get, which is why Clone and the serialization constructor both run
        ''' InitVars before handing the table back.
        ''' </summary>
        Public ReadOnly Property RECNUMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRECNUM
            End Get
        End Property

        Public ReadOnly Property COMPANY_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCOMPANY_ID
            End Get
        End Property

        Public ReadOnly Property BRANCH_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBRANCH_ID
            End Get
        End Property

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcID
            End Get
        End Property

        Public ReadOnly Property ACAREA_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcACAREA_ID
            End Get
        End Property

        Public ReadOnly Property ACGROUP_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcACGROUP_ID
            End Get
        End Property

        Public ReadOnly Property CODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCODE
            End Get
        End Property

        Public ReadOnly Property DESCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDESC
            End Get
        End Property

        ''' <summary>
        ''' The add overload takes this value as a Date, which cannot hold a null. Passing Nothing
        ''' from VB gives Date.MinValue, so a row built through that overload always has a date here
        ''' rather than DBNull.
        ''' </summary>
        Public ReadOnly Property DATE_CREATEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDATE_CREATED
            End Get
        End Property

        ''' <summary>
        ''' The add overload passes this as a Decimal. Nothing in VB becomes 0D, so that overload
        ''' cannot leave the balance null, only zero.
        ''' </summary>
        Public ReadOnly Property OPENING_BALANCEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcOPENING_BALANCE
            End Get
        End Property

        Public ReadOnly Property CURRENT_BALANCEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCURRENT_BALANCE
            End Get
        End Property

        Public ReadOnly Property CREDIT_RETURNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCREDIT_RETURN
            End Get
        End Property

        Public ReadOnly Property TYPEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTYPE
            End Get
        End Property

        Public ReadOnly Property GLCHART_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGLCHART_ID
            End Get
        End Property

        Public ReadOnly Property INTERNALColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcINTERNAL
            End Get
        End Property

        Public ReadOnly Property BILLING_ACCOUNTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBILLING_ACCOUNT
            End Get
        End Property

        Public ReadOnly Property STREET_ADDRESSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSTREET_ADDRESS
            End Get
        End Property

        Public ReadOnly Property STREET_SUBURBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSTREET_SUBURB
            End Get
        End Property

        Public ReadOnly Property STREET_STATEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSTREET_STATE
            End Get
        End Property

        Public ReadOnly Property STREET_POSTCODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSTREET_POSTCODE
            End Get
        End Property

        Public ReadOnly Property POSTAL_ADDRESSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPOSTAL_ADDRESS
            End Get
        End Property

        Public ReadOnly Property POSTAL_SUBURBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPOSTAL_SUBURB
            End Get
        End Property

        Public ReadOnly Property POSTAL_STATEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPOSTAL_STATE
            End Get
        End Property

        Public ReadOnly Property POSTAL_POSTCODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPOSTAL_POSTCODE
            End Get
        End Property

        Public ReadOnly Property DEL_ADDRESSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDEL_ADDRESS
            End Get
        End Property

        Public ReadOnly Property DEL_SUBURBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDEL_SUBURB
            End Get
        End Property

        Public ReadOnly Property DEL_STATEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDEL_STATE
            End Get
        End Property

        Public ReadOnly Property DEL_POSTCODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDEL_POSTCODE
            End Get
        End Property

        Public ReadOnly Property REFERENCEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcREFERENCE
            End Get
        End Property

        Public ReadOnly Property CREDLIMIT_TYPEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCREDLIMIT_TYPE
            End Get
        End Property

        Public ReadOnly Property CREDLIMIT_AMTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCREDLIMIT_AMT
            End Get
        End Property

        ''' <summary>
        ''' The add overload takes this as a Short, so values passed through it are limited to
        ''' -32768 through 32767.
        ''' </summary>
        Public ReadOnly Property CREDLIMIT_DAYSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCREDLIMIT_DAYS
            End Get
        End Property

        Public ReadOnly Property CREDLIMIT_STOPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCREDLIMIT_STOP
            End Get
        End Property

        Public ReadOnly Property TAX_EXEMPT_NUMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTAX_EXEMPT_NUM
            End Get
        End Property

        Public ReadOnly Property RETAIL_WSALEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRETAIL_WSALE
            End Get
        End Property

        Public ReadOnly Property SALES_AREAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSALES_AREA
            End Get
        End Property

        Public ReadOnly Property DELIVERY_AMTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDELIVERY_AMT
            End Get
        End Property

        Public ReadOnly Property PRICE_CODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRICE_CODE
            End Get
        End Property

        Public ReadOnly Property ORDERNUM_REQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcORDERNUM_REQ
            End Get
        End Property

        Public ReadOnly Property BF_OR_OIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBF_OR_OI
            End Get
        End Property

        Public ReadOnly Property CASH_OR_ACCOUNTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCASH_OR_ACCOUNT
            End Get
        End Property

        Public ReadOnly Property RRP_DISPLAYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRRP_DISPLAY
            End Get
        End Property

        Public ReadOnly Property ACCOUNT_FEEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcACCOUNT_FEE
            End Get
        End Property

        Public ReadOnly Property LAST_STATEMENTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLAST_STATEMENT
            End Get
        End Property

        Public ReadOnly Property MATRIX_COUNTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMATRIX_COUNT
            End Get
        End Property

        Public ReadOnly Property LEAD_TIMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLEAD_TIME
            End Get
        End Property

        Public ReadOnly Property CHEQUE_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCHEQUE_NAME
            End Get
        End Property

        Public ReadOnly Property BANK_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBANK_NAME
            End Get
        End Property

        Public ReadOnly Property BANK_BRANCHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBANK_BRANCH
            End Get
        End Property

        Public ReadOnly Property BANK_ACCOUNTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBANK_ACCOUNT
            End Get
        End Property

        Public ReadOnly Property ACCOUNT_NUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcACCOUNT_NUMBER
            End Get
        End Property

        Public ReadOnly Property NUMBER_VEHICLESColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNUMBER_VEHICLES
            End Get
        End Property

        Public ReadOnly Property COMMENTSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCOMMENTS
            End Get
        End Property

        Public ReadOnly Property EFTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcEFT
            End Get
        End Property

        Public ReadOnly Property PRINTER_NUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRINTER_NUMBER
            End Get
        End Property

        Public ReadOnly Property DRIVERS_LICENCEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDRIVERS_LICENCE
            End Get
        End Property

        ''' <summary>
        ''' The add overload takes LICENCE_EXPIRY as a String, while DATE_OF_BIRTH, two properties
        ''' below, is taken as a Date. Callers must format this value themselves and not pass a
        ''' Date.
        ''' </summary>
        Public ReadOnly Property LICENCE_EXPIRYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLICENCE_EXPIRY
            End Get
        End Property

        ''' <summary>
        ''' The add overload takes this as a Date, so like DATE_CREATED it cannot be supplied as
        ''' null through that overload.
        ''' </summary>
        Public ReadOnly Property DATE_OF_BIRTHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDATE_OF_BIRTH
            End Get
        End Property

        Public ReadOnly Property FLOORPLAN_AMTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFLOORPLAN_AMT
            End Get
        End Property

        Public ReadOnly Property ABNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcABN
            End Get
        End Property

        Public ReadOnly Property NOT_GST_REGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNOT_GST_REG
            End Get
        End Property

        Public ReadOnly Property DEALER_LICENCEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDEALER_LICENCE
            End Get
        End Property

        Public ReadOnly Property INACTIVEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcINACTIVE
            End Get
        End Property

        Public ReadOnly Property DISPLAY_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDISPLAY_NAME
            End Get
        End Property

        Public ReadOnly Property PRICE_INC_GSTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRICE_INC_GST
            End Get
        End Property

        Public ReadOnly Property ORDER_NUM_QTYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcORDER_NUM_QTY
            End Get
        End Property

        Public ReadOnly Property GENDERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGENDER
            End Get
        End Property

        Public ReadOnly Property PRIVACYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRIVACY
            End Get
        End Property

        Public ReadOnly Property USE_BACKORDERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcUSE_BACKORDER
            End Get
        End Property

        Public ReadOnly Property CASH_PRINT_OPTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCASH_PRINT_OPT
            End Get
        End Property

        Public ReadOnly Property CODE2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCODE2
            End Get
        End Property

        ''' <summary>
        ''' The add overload takes this as a Date, so the row gets Date.MinValue when the caller
        ''' passes Nothing.
        ''' </summary>
        Public ReadOnly Property ZERO_DATEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcZERO_DATE
            End Get
        End Property

        Public ReadOnly Property SALETYPE_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSALETYPE_ID
            End Get
        End Property

        Public ReadOnly Property SOURCEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSOURCE
            End Get
        End Property

        Public ReadOnly Property CUSTOMERSTATUSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCUSTOMERSTATUS
            End Get
        End Property

        Public ReadOnly Property AMOUNT1Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAMOUNT1
            End Get
        End Property

        Public ReadOnly Property AMOUNT2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAMOUNT2
            End Get
        End Property

        Public ReadOnly Property AMOUNT3Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAMOUNT3
            End Get
        End Property

        Public ReadOnly Property PRINT_BPAYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRINT_BPAY
            End Get
        End Property

        Public ReadOnly Property BPAY_REFERENCEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBPAY_REFERENCE
            End Get
        End Property

        Public ReadOnly Property BPAY_TYPEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBPAY_TYPE
            End Get
        End Property

        Public ReadOnly Property LOYALCAM_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLOYALCAM_ID
            End Get
        End Property

        Public ReadOnly Property LOYALTY_MEMNUMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLOYALTY_MEMNUM
            End Get
        End Property

        Public ReadOnly Property LOY_POINTS_ACCUMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLOY_POINTS_ACCUM
            End Get
        End Property

        Public ReadOnly Property LOY_QUAL_TO_REDEEMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLOY_QUAL_TO_REDEEM
            End Get
        End Property

        ''' <summary>
        ''' The add overload takes this as a Date, so rows added through it always carry a concrete
        ''' timestamp value that the caller supplies.
        ''' </summary>
        Public ReadOnly Property DT_LASTUPDATEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDT_LASTUPDATED
            End Get
        End Property

        Public ReadOnly Property LABOUR_PRICE_CODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLABOUR_PRICE_CODE
            End Get
        End Property

        Public ReadOnly Property IS_COMPANYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcIS_COMPANY
            End Get
        End Property

        Public ReadOnly Property PERMS_ALLOWEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPERMS_ALLOWED
            End Get
        End Property

        Public ReadOnly Property STREET_COUNTRYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSTREET_COUNTRY
            End Get
        End Property

        Public ReadOnly Property POSTAL_COUNTRYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPOSTAL_COUNTRY
            End Get
        End Property

        Public ReadOnly Property DEL_COUNTRYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDEL_COUNTRY
            End Get
        End Property

        Public ReadOnly Property OSO_UIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcOSO_UID
            End Get
        End Property

        Public ReadOnly Property OSO_PWDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcOSO_PWD
            End Get
        End Property

        Public ReadOnly Property OSO_WAU_RecColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcOSO_WAU_Rec
            End Get
        End Property

        Public ReadOnly Property OSO_ActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcOSO_Active
            End Get
        End Property

        Public ReadOnly Property CO_EXT_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCO_EXT_ID
            End Get
        End Property

        Public ReadOnly Property SERVER_ERRORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSERVER_ERROR
            End Get
        End Property

        ''' <summary>
        ''' The add overload takes this and SYNC_NEW_REC as Integer values, so both default to 0
        ''' when Nothing is passed from VB.
        ''' </summary>
        Public ReadOnly Property SYNC_TOKENColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSYNC_TOKEN
            End Get
        End Property

        Public ReadOnly Property SYNC_NEW_RECColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSYNC_NEW_REC
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows. A row that has been deleted but not yet accepted still sits
        ''' in the collection, so it is still counted until AcceptChanges removes it.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the row at a zero-based position in Rows, cast to the typed row class. An index
        ''' below zero or at or above Count makes the row collection throw before the cast runs.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrACCOUNT
            Get
                Return CType(Me.Rows(index), clsDrACCOUNT)
            End Get
        End Property

        ''' <summary>
        ''' Adds a row that already exists, usually one made by this table's NewRow. Rows.Add throws
        ''' if the row already belongs to this table or to another one, and any unique or key
        ''' constraints are checked at this point.
        ''' </summary>
        Public Overloads Sub AddACCOUNTRow(ByVal row As clsDrACCOUNT)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds and adds a row from one argument per column and returns it. Every parameter is
        ''' typed, so value-type columns such as Integer, Decimal, Short and Date cannot be left as
        ''' DBNull through this overload; callers who need nulls must create the row with NewRow and
        ''' use the other overload.
        ''' </summary>
        Public Overloads Function AddACCOUNTRow(ByVal RECNUM As Integer, ByVal COMPANY_ID As Integer, ByVal BRANCH_ID As Integer, ByVal ID As Integer, ByVal ACAREA_ID As Integer, ByVal ACGROUP_ID As Integer, ByVal CODE As String, ByVal DESC As String, ByVal DATE_CREATED As Date, ByVal OPENING_BALANCE As Decimal, ByVal CURRENT_BALANCE As Decimal, ByVal CREDIT_RETURN As Decimal, ByVal [TYPE] As String, ByVal GLCHART_ID As Integer, ByVal INTERNAL As String, ByVal BILLING_ACCOUNT As Integer, ByVal STREET_ADDRESS As String, ByVal STREET_SUBURB As String, ByVal STREET_STATE As String, ByVal STREET_POSTCODE As String, ByVal POSTAL_ADDRESS As String, ByVal POSTAL_SUBURB As String, ByVal POSTAL_STATE As String, ByVal POSTAL_POSTCODE As String, ByVal DEL_ADDRESS As String, ByVal DEL_SUBURB As String, ByVal DEL_STATE As String, ByVal DEL_POSTCODE As String, ByVal REFERENCE As String, ByVal CREDLIMIT_TYPE As String, ByVal CREDLIMIT_AMT As Decimal, ByVal CREDLIMIT_DAYS As Short, ByVal CREDLIMIT_STOP As String, ByVal TAX_EXEMPT_NUM As String, ByVal RETAIL_WSALE As String, ByVal SALES_AREA As String, ByVal DELIVERY_AMT As Decimal, ByVal PRICE_CODE As Integer, ByVal ORDERNUM_REQ As String, ByVal BF_OR_OI As String, ByVal CASH_OR_ACCOUNT As String, ByVal RRP_DISPLAY As String, ByVal ACCOUNT_FEE As Decimal, ByVal LAST_STATEMENT As Date, ByVal MATRIX_COUNT As Integer, ByVal LEAD_TIME As Short, ByVal CHEQUE_NAME As String, ByVal BANK_NAME As String, ByVal BANK_BRANCH As String, ByVal BANK_ACCOUNT As String, ByVal ACCOUNT_NUMBER As String, ByVal NUMBER_VEHICLES As Integer, ByVal COMMENTS As String, ByVal EFT As String, ByVal PRINTER_NUMBER As Short, ByVal DRIVERS_LICENCE As String, ByVal LICENCE_EXPIRY As String, ByVal DATE_OF_BIRTH As Date, ByVal FLOORPLAN_AMT As Decimal, ByVal ABN As String, ByVal NOT_GST_REG As String, ByVal DEALER_LICENCE As String, ByVal INACTIVE As String, ByVal DISPLAY_NAME As String, ByVal PRICE_INC_GST As String, ByVal ORDER_NUM_QTY As Short, ByVal GENDER As String, ByVal PRIVACY As String, ByVal USE_BACKORDER As String, ByVal CASH_PRINT_OPT As String, ByVal CODE2 As String, ByVal ZERO_DATE As Date, ByVal SALETYPE_ID As Integer, ByVal SOURCE As String, ByVal CUSTOMERSTATUS As String, ByVal AMOUNT1 As Decimal, ByVal AMOUNT2 As Decimal, ByVal AMOUNT3 As Decimal, ByVal PRINT_BPAY As String, ByVal BPAY_REFERENCE As String, ByVal BPAY_TYPE As String, ByVal LOYALCAM_ID As Integer, ByVal LOYALTY_MEMNUM As String, ByVal LOY_POINTS_ACCUM As Decimal, ByVal LOY_QUAL_TO_REDEEM As String, ByVal DT_LASTUPDATED As Date, ByVal LABOUR_PRICE_CODE As String, ByVal IS_COMPANY As String, ByVal PERMS_ALLOWED As String, ByVal STREET_COUNTRY As String, ByVal POSTAL_COUNTRY As String, ByVal DEL_COUNTRY As String, ByVal OSO_UID As String, ByVal OSO_PWD As String, ByVal OSO_WAU_Rec As Integer, ByVal OSO_Active As String, ByVal CO_EXT_ID As Integer, ByVal SERVER_ERROR As String, ByVal SYNC_TOKEN As Integer, ByVal SYNC_NEW_REC As Integer) As clsDrACCOUNT
            ' NewRow gives a detached row that already has this table's schema, so ItemArray below
            ' can fill it before it joins the table.
            Dim rowclsDrACCOUNT As clsDrACCOUNT = CType(Me.NewRow, clsDrACCOUNT)
            ' The array order is what maps each value to a column. The value at index 6, CODE,
            ' goes to the column at ordinal 6, so this order must match the column order exactly;
            ' swapping two arguments of the same type would silently store each in the other's
            ' column.
            Dim columnValuesArray() As Object = New Object() {RECNUM, COMPANY_ID, BRANCH_ID, ID, ACAREA_ID, ACGROUP_ID, CODE, DESC, DATE_CREATED, OPENING_BALANCE, CURRENT_BALANCE, CREDIT_RETURN, [TYPE], GLCHART_ID, INTERNAL, BILLING_ACCOUNT, STREET_ADDRESS, STREET_SUBURB, STREET_STATE, STREET_POSTCODE, POSTAL_ADDRESS, POSTAL_SUBURB, POSTAL_STATE, POSTAL_POSTCODE, DEL_ADDRESS, DEL_SUBURB, DEL_STATE, DEL_POSTCODE, REFERENCE, CREDLIMIT_TYPE, CREDLIMIT_AMT, CREDLIMIT_DAYS, CREDLIMIT_STOP, TAX_EXEMPT_NUM, RETAIL_WSALE, SALES_AREA, DELIVERY_AMT, PRICE_CODE, ORDERNUM_REQ, BF_OR_OI, CASH_OR_ACCOUNT, RRP_DISPLAY, ACCOUNT_FEE, LAST_STATEMENT, MATRIX_COUNT, LEAD_TIME, CHEQUE_NAME, BANK_NAME, BANK_BRANCH, BANK_ACCOUNT, ACCOUNT_NUMBER, NUMBER_VEHICLES, COMMENTS, EFT, PRINTER_NUMBER, DRIVERS_LICENCE, LICENCE_EXPIRY, DATE_OF_BIRTH, FLOORPLAN_AMT, ABN, NOT_GST_REG, DEALER_LICENCE, INACTIVE, DISPLAY_NAME, PRICE_INC_GST, ORDER_NUM_QTY, GENDER, PRIVACY, USE_BACKORDER, CASH_PRINT_OPT, CODE2, ZERO_DATE, SALETYPE_ID, SOURCE, CUSTOMERSTATUS, AMOUNT1, AMOUNT2, AMOUNT3, PRINT_BPAY, BPAY_REFERENCE, BPAY_TYPE, LOYALCAM_ID, LOYALTY_MEMNUM, LOY_POINTS_ACCUM, LOY_QUAL_TO_REDEEM, DT_LASTUPDATED, LABOUR_PRICE_CODE, IS_COMPANY, PERMS_ALLOWED, STREET_COUNTRY, POSTAL_COUNTRY, DEL_COUNTRY, OSO_UID, OSO_PWD, OSO_WAU_Rec, OSO_Active, CO_EXT_ID, SERVER_ERROR, SYNC_TOKEN, SYNC_NEW_REC}
            ' Values are assigned to the detached row first, so a value that cannot be converted
            ' to its column's type throws here, before anything is added to the table.
            rowclsDrACCOUNT.ItemArray = columnValuesArray
            ' Adding the row is the step that applies the table's constraints, so a duplicate key
            ' fails here, after the values were accepted.
            Me.Rows.Add(rowclsDrACCOUNT)
            Return rowclsDrACCOUNT
        End Function

        ''' <summary>
        ''' Gives back an empty copy of the schema, not the rows. The base Clone creates the copy
        ''' through CreateInstance, and InitVars is then run on the copy so it has its own column
        ''' fields set up, not fields left over from the source table.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' This cast works only because CreateInstance below returns a clsDtACCOUNT. Without
            ' that override the base would create a plain DataTable, and this CType would throw
            ' InvalidCastException.
            Dim cln As clsDtACCOUNT = CType(MyBase.Clone, clsDtACCOUNT)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' DataTable calls this whenever it needs a new instance of the same kind, for example in
        ''' Clone and Copy. Returning the typed class here keeps those copies typed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtACCOUNT()
        End Function

    End Class

End Class
