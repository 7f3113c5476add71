' Provides a typed TRANSH table nested in clsDbTRANSH. Read-only properties hand out the
' DataColumn objects held in the m_dc fields, while Count and the default Item property give
' indexed access to rows cast to clsDrTRANSH. AddTRANSHRow appends either a row the caller has
' already filled or a new row built from one argument per column. In that second form, NewRow
' creates the row, ItemArray fills it by position and Rows.Add attaches it, in that order. Clone
' and CreateInstance make the DataTable cloning machinery yield another clsDtTRANSH, and Clone
' runs InitVars on the copy before handing it back.
Friend Partial NotInheritable Class clsDbTRANSH

    Friend Partial Class clsDtTRANSH
        Inherits TypedTableBase(Of clsDrTRANSH)

        ''' <summary>
        ''' Each ...Column property returns the DataColumn object held in its m_dc field, not a
        ''' name. Callers can index a row with it, as in row(table.DEL_SUBURBColumn), or compare
        ''' columns by reference without a string lookup. In AddTRANSHRow's value array, the
        ''' DEL_SUBURB argument is element 60 (zero-based), so it lands in whichever column has
        ''' ordinal 60.
        ''' </summary>
        Public ReadOnly Property DEL_SUBURBColumn() As DataColumn
            Get
                Return Me.m_dcDEL_SUBURB
            End Get
        End Property

        Public ReadOnly Property DEL_STATEColumn() As DataColumn
            Get
                Return Me.m_dcDEL_STATE
            End Get
        End Property

        Public ReadOnly Property DEL_POSTCODEColumn() As DataColumn
            Get
                Return Me.m_dcDEL_POSTCODE
            End Get
        End Property

        ''' <summary>
        ''' AddTRANSHRow takes this value as a non-nullable Date. Through that overload the column
        ''' therefore always receives a Date, and passing Nothing gives Date's default value rather
        ''' than DBNull.
        ''' </summary>
        Public ReadOnly Property FOLLOW_UP_DATEColumn() As DataColumn
            Get
                Return Me.m_dcFOLLOW_UP_DATE
            End Get
        End Property

        Public ReadOnly Property SPEEDOColumn() As DataColumn
            Get
                Return Me.m_dcSPEEDO
            End Get
        End Property

        Public ReadOnly Property PHONEColumn() As DataColumn
            Get
                Return Me.m_dcPHONE
            End Get
        End Property

        Public ReadOnly Property NOTESColumn() As DataColumn
            Get
                Return Me.m_dcNOTES
            End Get
        End Property

        Public ReadOnly Property FOLLOW_UP_NOTESColumn() As DataColumn
            Get
                Return Me.m_dcFOLLOW_UP_NOTES
            End Get
        End Property

        Public ReadOnly Property RO_NOTESColumn() As DataColumn
            Get
                Return Me.m_dcRO_NOTES
            End Get
        End Property

        ''' <summary>
        ''' PAYTYPES_ID is element 69 of AddTRANSHRow's value array, between RO_NOTES at 68 and EFT
        ''' at 70. Adding a column between them in the schema without changing that array would
        ''' shift every later value by one ordinal.
        ''' </summary>
        Public ReadOnly Property PAYTYPES_IDColumn() As DataColumn
            Get
                Return Me.m_dcPAYTYPES_ID
            End Get
        End Property

        Public ReadOnly Property EFTColumn() As DataColumn
            Get
                Return Me.m_dcEFT
            End Get
        End Property

        Public ReadOnly Property EFT_STATUSColumn() As DataColumn
            Get
                Return Me.m_dcEFT_STATUS
            End Get
        End Property

        Public ReadOnly Property EFT_ALLOCATIONColumn() As DataColumn
            Get
                Return Me.m_dcEFT_ALLOCATION
            End Get
        End Property

        Public ReadOnly Property EFT_CHEQUE_NAMEColumn() As DataColumn
            Get
                Return Me.m_dcEFT_CHEQUE_NAME
            End Get
        End Property

        Public ReadOnly Property EFT_ACCOUNTColumn() As DataColumn
            Get
                Return Me.m_dcEFT_ACCOUNT
            End Get
        End Property

        Public ReadOnly Property EFT_BANK_BSBColumn() As DataColumn
            Get
                Return Me.m_dcEFT_BANK_BSB
            End Get
        End Property

        Public ReadOnly Property DEPOSIT_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcDEPOSIT_AMOUNT
            End Get
        End Property

        Public ReadOnly Property PRINT_LABELSColumn() As DataColumn
            Get
                Return Me.m_dcPRINT_LABELS
            End Get
        End Property

        Public ReadOnly Property FLOORPLAN_AMTColumn() As DataColumn
            Get
                Return Me.m_dcFLOORPLAN_AMT
            End Get
        End Property

        Public ReadOnly Property VEHICLE_DEBTORColumn() As DataColumn
            Get
                Return Me.m_dcVEHICLE_DEBTOR
            End Get
        End Property

        Public ReadOnly Property PRINT_DISCOUNTColumn() As DataColumn
            Get
                Return Me.m_dcPRINT_DISCOUNT
            End Get
        End Property

        Public ReadOnly Property DISCOUNT_DESCColumn() As DataColumn
            Get
                Return Me.m_dcDISCOUNT_DESC
            End Get
        End Property

        Public ReadOnly Property VEHICLE_SWAPColumn() As DataColumn
            Get
                Return Me.m_dcVEHICLE_SWAP
            End Get
        End Property

        Public ReadOnly Property VEHICLE_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcVEHICLE_AMOUNT
            End Get
        End Property

        Public ReadOnly Property USER_CODEColumn() As DataColumn
            Get
                Return Me.m_dcUSER_CODE
            End Get
        End Property

        Public ReadOnly Property GST_FREE_AMTColumn() As DataColumn
            Get
                Return Me.m_dcGST_FREE_AMT
            End Get
        End Property

        Public ReadOnly Property FUEL_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcFUEL_AMOUNT
            End Get
        End Property

        Public ReadOnly Property FUEL_COSTColumn() As DataColumn
            Get
                Return Me.m_dcFUEL_COST
            End Get
        End Property

        Public ReadOnly Property LITRES_SOLDColumn() As DataColumn
            Get
                Return Me.m_dcLITRES_SOLD
            End Get
        End Property

        Public ReadOnly Property IMPORT_IDColumn() As DataColumn
            Get
                Return Me.m_dcIMPORT_ID
            End Get
        End Property

        ''' <summary>
        ''' DECLARATION is element 90 of the value array, and its neighbours down to element 95 are
        ''' all String arguments. Swapping two of them in the array would raise no conversion error
        ''' for string columns; the values would just sit in the wrong fields.
        ''' </summary>
        Public ReadOnly Property DECLARATIONColumn() As DataColumn
            Get
                Return Me.m_dcDECLARATION
            End Get
        End Property

        Public ReadOnly Property HOLDEN_STATUSColumn() As DataColumn
            Get
                Return Me.m_dcHOLDEN_STATUS
            End Get
        End Property

        Public ReadOnly Property CLAIM_TYPEColumn() As DataColumn
            Get
                Return Me.m_dcCLAIM_TYPE
            End Get
        End Property

        Public ReadOnly Property FAILURE_CODEColumn() As DataColumn
            Get
                Return Me.m_dcFAILURE_CODE
            End Get
        End Property

        Public ReadOnly Property CAUSE_PARTColumn() As DataColumn
            Get
                Return Me.m_dcCAUSE_PART
            End Get
        End Property

        Public ReadOnly Property PRIMARY_CODEColumn() As DataColumn
            Get
                Return Me.m_dcPRIMARY_CODE
            End Get
        End Property

        Public ReadOnly Property DELADD_RECColumn() As DataColumn
            Get
                Return Me.m_dcDELADD_REC
            End Get
        End Property

        Public ReadOnly Property CREDIT_PERIODColumn() As DataColumn
            Get
                Return Me.m_dcCREDIT_PERIOD
            End Get
        End Property

        Public ReadOnly Property OWNER_IDColumn() As DataColumn
            Get
                Return Me.m_dcOWNER_ID
            End Get
        End Property

        Public ReadOnly Property VEHACCOUNT_IDColumn() As DataColumn
            Get
                Return Me.m_dcVEHACCOUNT_ID
            End Get
        End Property

        Public ReadOnly Property JOB_STATUSColumn() As DataColumn
            Get
                Return Me.m_dcJOB_STATUS
            End Get
        End Property

        Public ReadOnly Property PICKERColumn() As DataColumn
            Get
                Return Me.m_dcPICKER
            End Get
        End Property

        Public ReadOnly Property PICK_TIMEColumn() As DataColumn
            Get
                Return Me.m_dcPICK_TIME
            End Get
        End Property

        Public ReadOnly Property GLDEBTOR_IDColumn() As DataColumn
            Get
                Return Me.m_dcGLDEBTOR_ID
            End Get
        End Property

        Public ReadOnly Property RECON_STATUSColumn() As DataColumn
            Get
                Return Me.m_dcRECON_STATUS
            End Get
        End Property

        Public ReadOnly Property RECON_PRODDTL_IDColumn() As DataColumn
            Get
                Return Me.m_dcRECON_PRODDTL_ID
            End Get
        End Property

        Public ReadOnly Property PRINTEDColumn() As DataColumn
            Get
                Return Me.m_dcPRINTED
            End Get
        End Property

        Public ReadOnly Property DROP_OFF_TIMEColumn() As DataColumn
            Get
                Return Me.m_dcDROP_OFF_TIME
            End Get
        End Property

        Public ReadOnly Property PICK_UP_TIMEColumn() As DataColumn
            Get
                Return Me.m_dcPICK_UP_TIME
            End Get
        End Property

        Public ReadOnly Property POSITIONColumn() As DataColumn
            Get
                Return Me.m_dcPOSITION
            End Get
        End Property

        Public ReadOnly Property BPAY_REFERENCEColumn() As DataColumn
            Get
                Return Me.m_dcBPAY_REFERENCE
            End Get
        End Property

        Public ReadOnly Property EFT_REFERENCEColumn() As DataColumn
            Get
                Return Me.m_dcEFT_REFERENCE
            End Get
        End Property

        Public ReadOnly Property PICK_UP_DATEColumn() As DataColumn
            Get
                Return Me.m_dcPICK_UP_DATE
            End Get
        End Property

        ''' <summary>
        ''' The member keeps the mixed-case name Van_ID. Its argument is element 113 of
        ''' AddTRANSHRow's value array, passed as Int32.
        ''' </summary>
        Public ReadOnly Property Van_IDColumn() As DataColumn
            Get
                Return Me.m_dcVan_ID
            End Get
        End Property

        Public ReadOnly Property LOY_ACCRUED_PTSColumn() As DataColumn
            Get
                Return Me.m_dcLOY_ACCRUED_PTS
            End Get
        End Property

        Public ReadOnly Property LOY_REDEEMED_PTSColumn() As DataColumn
            Get
                Return Me.m_dcLOY_REDEEMED_PTS
            End Get
        End Property

        Public ReadOnly Property LOY_REDEEMED_MNYColumn() As DataColumn
            Get
                Return Me.m_dcLOY_REDEEMED_MNY
            End Get
        End Property

        Public ReadOnly Property EXT_SOURCE_IDColumn() As DataColumn
            Get
                Return Me.m_dcEXT_SOURCE_ID
            End Get
        End Property

        Public ReadOnly Property DISCOUNT_AMTColumn() As DataColumn
            Get
                Return Me.m_dcDISCOUNT_AMT
            End Get
        End Property

        Public ReadOnly Property EXT_SOURCE_TYPEColumn() As DataColumn
            Get
                Return Me.m_dcEXT_SOURCE_TYPE
            End Get
        End Property

        Public ReadOnly Property VEH_HOURSColumn() As DataColumn
            Get
                Return Me.m_dcVEH_HOURS
            End Get
        End Property

        ''' <summary>
        ''' CREATED_TS is element 121 and is typed Date in AddTRANSHRow. A caller of that overload
        ''' must supply the timestamp explicitly, because nothing in the method fills it in.
        ''' </summary>
        Public ReadOnly Property CREATED_TSColumn() As DataColumn
            Get
                Return Me.m_dcCREATED_TS
            End Get
        End Property

        Public ReadOnly Property DEL_COUNTRYColumn() As DataColumn
            Get
                Return Me.m_dcDEL_COUNTRY
            End Get
        End Property

        Public ReadOnly Property AUTH_NUMColumn() As DataColumn
            Get
                Return Me.m_dcAUTH_NUM
            End Get
        End Property

        Public ReadOnly Property SERVER_IDColumn() As DataColumn
            Get
                Return Me.m_dcSERVER_ID
            End Get
        End Property

        Public ReadOnly Property SYNC_TOKENColumn() As DataColumn
            Get
                Return Me.m_dcSYNC_TOKEN
            End Get
        End Property

        ''' <summary>
        ''' SYNC_NEW_REC is the last argument, element 126 of 127, so the value array spans ordinals
        ''' 0 through 126. A column beyond that count is left to whatever NewRow and ItemArray give
        ''' it.
        ''' </summary>
        Public ReadOnly Property SYNC_NEW_RECColumn() As DataColumn
            Get
                Return Me.m_dcSYNC_NEW_REC
            End Get
        End Property

        ''' <summary>
        ''' Rows.Count includes rows that have been marked Deleted but not yet removed by
        ''' AcceptChanges. This count can therefore exceed the number of live rows.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                ' The count is taken from the table's Rows collection on each read, so it reflects
                ' adds and removals at once.
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The default property lets callers write table(i) and get a typed row back without
        ''' casting. Valid indexes run from 0 to Count - 1.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrTRANSH
            Get
                ' The cast succeeds because rows reach this table through NewRow, whose result is
                ' itself cast to clsDrTRANSH. An index outside 0 to Count - 1 throws from the Rows
                ' indexer. A Deleted row is still returned, but reading its current values throws.
                Return CType(Me.Rows(index), clsDrTRANSH)
            End Get
        End Property

        ''' <summary>
        ''' Appends a row the caller already built and filled, typically one obtained from this
        ''' table's NewRow.
        ''' </summary>
        Public Overloads Sub AddTRANSHRow(ByVal row As clsDrTRANSH)
            ' Rows.Add rejects a row that already belongs to a table or was created by another
            ' table. Constraints the table defines are checked here, so a duplicate key fails at
            ' this call.
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds, fills and appends a row in one call, taking one argument per column in the fixed
        ''' order of the value array below. Every numeric and Date parameter is a non-nullable type,
        ''' so this overload cannot leave those columns as DBNull. A caller that needs nulls has to
        ''' use NewRow, set fields individually and call the other overload.
        ''' </summary>
        Public Overloads Function AddTRANSHRow( _
            ByVal RECNUM As Int32, _
            ByVal ID As Int32, _
            ByVal ACCOUNT_ID As Int32, _
            ByVal SALESMAN_ID As Int32, _
            ByVal COMPANY_ID As Int32, _
            ByVal BRANCH_ID As Int32, _
            ByVal BANK_ID As Int32, _
            ByVal PAYEE_ID As Int32, _
            ByVal MESSAGES_ID As Int32, _
            ByVal VEHICLES_ID As Int32, _
            ByVal REF1 As String, _
            ByVal REF2 As String, _
            ByVal LINE_COUNT As Int16, _
            ByVal INVOICE_TYPE As String, _
            ByVal INVOICE_STATUS As Int16, _
            ByVal HOURS_STATUS As Int16, _
            ByVal ENT_DATE As Date, _
            ByVal POST_DATE As Date, _
            ByVal REF_DATE As Date, _
            ByVal YEAR As Int16, _
            ByVal PERIOD As Int16, _
            ByVal DESC As String, _
            ByVal DESC2 As String, _
            ByVal AMOUNT As Decimal, _
            ByVal BALANCE As Decimal, _
            ByVal CR_INV_BALANCE As Decimal, _
            ByVal INTERNAL_AMOUNT As Decimal, _
            ByVal WARRANTY_AMOUNT As Decimal, _
            ByVal COST As Decimal, _
            ByVal INTERNAL_COST As Decimal, _
            ByVal WARRANTY_COST As Decimal, _
            ByVal TAX_COST As Decimal, _
            ByVal SUBTOTAL As Decimal, _
            ByVal FREIGHT As Decimal, _
            ByVal SALES_TAX As Decimal, _
            ByVal ROUNDING As Decimal, _
            ByVal TAX_DIFFERENCE As Decimal, _
            ByVal COST_DIFFERENCE As Decimal, _
            ByVal SETT_DISCOUNT As Decimal, _
            ByVal LAYBY_AMOUNT As Decimal, _
            ByVal PARTS_AMOUNT As Decimal, _
            ByVal PARTS_COST As Decimal, _
            ByVal SERVICE_AMOUNT As Decimal, _
            ByVal SERVICE_COST As Decimal, _
            ByVal JOB_AMOUNT As Decimal, _
            ByVal JOB_COST As Decimal, _
            ByVal CONSUM_AMOUNT As Decimal, _
            ByVal CONSUM_COST As Decimal, _
            ByVal SUBLET_AMOUNT As Decimal, _
            ByVal SUBLET_COST As Decimal, _
            ByVal SOURCE As String, _
            ByVal [TYPE] As String, _
            ByVal OUTSTANDING As String, _
            ByVal TAX_NUMBER As String, _
            ByVal ORDER_NUMBER As String, _
            ByVal HOURS_WORKED As Decimal, _
            ByVal DESPATCH_BY As String, _
            ByVal DEL_NAME As String, _
            ByVal DEL_ADDRESS1 As String, _
            ByVal DEL_ADDRESS2 As String, _
            ByVal DEL_SUBURB As String, _
            ByVal DEL_STATE As String, _
            ByVal DEL_POSTCODE As String, _
            ByVal FOLLOW_UP_DATE As Date, _
            ByVal SPEEDO As String, _
            ByVal PHONE As String, _
            ByVal NOTES As String, _
            ByVal FOLLOW_UP_NOTES As String, _
            ByVal RO_NOTES As String, _
            ByVal PAYTYPES_ID As Int32, _
            ByVal EFT As String, _
            ByVal EFT_STATUS As Int16, _
            ByVal EFT_ALLOCATION As Int16, _
            ByVal EFT_CHEQUE_NAME As String, _
            ByVal EFT_ACCOUNT As String, _
            ByVal EFT_BANK_BSB As String, _
            ByVal DEPOSIT_AMOUNT As Decimal, _
            ByVal PRINT_LABELS As String, _
            ByVal FLOORPLAN_AMT As Decimal, _
            ByVal VEHICLE_DEBTOR As String, _
            ByVal PRINT_DISCOUNT As String, _
            ByVal DISCOUNT_DESC As String, _
            ByVal VEHICLE_SWAP As String, _
            ByVal VEHICLE_AMOUNT As Decimal, _
            ByVal USER_CODE As Int16, _
            ByVal GST_FREE_AMT As Decimal, _
            ByVal FUEL_AMOUNT As Decimal, _
            ByVal FUEL_COST As Decimal, _
            ByVal LITRES_SOLD As Decimal, _
            ByVal IMPORT_ID As Int32, _
            ByVal DECLARATION As String, _
            ByVal HOLDEN_STATUS As String, _
            ByVal CLAIM_TYPE As String, _
            ByVal FAILURE_CODE As String, _
            ByVal CAUSE_PART As String, _
            ByVal PRIMARY_CODE As String, _
            ByVal DELADD_REC As Int32, _
            ByVal CREDIT_PERIOD As Int16, _
            ByVal OWNER_ID As Int32, _
            ByVal VEHACCOUNT_ID As Int32, _
            ByVal JOB_STATUS As String, _
            ByVal PICKER As String, _
            ByVal PICK_TIME As Decimal, _
            ByVal GLDEBTOR_ID As Int32, _
            ByVal RECON_STATUS As String, _
            ByVal RECON_PRODDTL_ID As Int32, _
            ByVal PRINTED As String, _
            ByVal DROP_OFF_TIME As Decimal, _
            ByVal PICK_UP_TIME As Decimal, _
            ByVal POSITION As Int32, _
            ByVal BPAY_REFERENCE As String, _
            ByVal EFT_REFERENCE As String, _
            ByVal PICK_UP_DATE As Date, _
            ByVal Van_ID As Int32, _
            ByVal LOY_ACCRUED_PTS As Int32, _
            ByVal LOY_REDEEMED_PTS As Int32, _
            ByVal LOY_REDEEMED_MNY As Decimal, _
            ByVal EXT_SOURCE_ID As Int32, _
            ByVal DISCOUNT_AMT As Decimal, _
            ByVal EXT_SOURCE_TYPE As String, _
            ByVal VEH_HOURS As Int32, _
            ByVal CREATED_TS As Date, _
            ByVal DEL_COUNTRY As String, _
            ByVal AUTH_NUM As String, _
            ByVal SERVER_ID As Int32, _
            ByVal SYNC_TOKEN As Int32, _
            ByVal SYNC_NEW_REC As Int32 _
        ) As clsDrTRANSH
            ' NewRow gives a detached row that already carries this table's schema and column
            ' defaults. The row is not counted in Rows until the Add further down.
            Dim rowclsDrTRANSH As clsDrTRANSH = CType(Me.NewRow, clsDrTRANSH)
            ' Element i of this array goes to the column with ordinal i. The list must follow the
            ' table's column order exactly: RECNUM is 0, DEL_SUBURB is 60 and SYNC_NEW_REC is 126.
            ' Reordering parameters without reordering the schema silently moves data between
            ' columns. Boxing the typed arguments into Object here defers any type conversion to
            ' the ItemArray assignment.
            Dim columnValuesArray() As Object = New Object() {RECNUM, ID, ACCOUNT_ID, SALESMAN_ID, COMPANY_ID, BRANCH_ID, BANK_ID, PAYEE_ID, MESSAGES_ID, VEHICLES_ID, REF1, REF2, LINE_COUNT, INVOICE_TYPE, INVOICE_STATUS, HOURS_STATUS, ENT_DATE, POST_DATE, REF_DATE, YEAR, PERIOD, DESC, DESC2, AMOUNT, BALANCE, CR_INV_BALANCE, INTERNAL_AMOUNT, WARRANTY_AMOUNT, COST, INTERNAL_COST, WARRANTY_COST, TAX_COST, SUBTOTAL, FREIGHT, SALES_TAX, ROUNDING, TAX_DIFFERENCE, COST_DIFFERENCE, SETT_DISCOUNT, LAYBY_AMOUNT, PARTS_AMOUNT, PARTS_COST, SERVICE_AMOUNT, SERVICE_COST, JOB_AMOUNT, JOB_COST, CONSUM_AMOUNT, CONSUM_COST, SUBLET_AMOUNT, SUBLET_COST, SOURCE, [TYPE], OUTSTANDING, TAX_NUMBER, ORDER_NUMBER, HOURS_WORKED, DESPATCH_BY, DEL_NAME, DEL_ADDRESS1, DEL_ADDRESS2, DEL_SUBURB, DEL_STATE, DEL_POSTCODE, FOLLOW_UP_DATE, SPEEDO, PHONE, NOTES, FOLLOW_UP_NOTES, RO_NOTES, PAYTYPES_ID, EFT, EFT_STATUS, EFT_ALLOCATION, EFT_CHEQUE_NAME, EFT_ACCOUNT, EFT_BANK_BSB, DEPOSIT_AMOUNT, PRINT_LABELS, FLOORPLAN_AMT, VEHICLE_DEBTOR, PRINT_DISCOUNT, DISCOUNT_DESC, VEHICLE_SWAP, VEHICLE_AMOUNT, USER_CODE, GST_FREE_AMT, FUEL_AMOUNT, FUEL_COST, LITRES_SOLD, IMPORT_ID, DECLARATION, HOLDEN_STATUS, CLAIM_TYPE, FAILURE_CODE, CAUSE_PART, PRIMARY_CODE, DELADD_REC, CREDIT_PERIOD, OWNER_ID, VEHACCOUNT_ID, JOB_STATUS, PICKER, PICK_TIME, GLDEBTOR_ID, RECON_STATUS, RECON_PRODDTL_ID, PRINTED, DROP_OFF_TIME, PICK_UP_TIME, POSITION, BPAY_REFERENCE, EFT_REFERENCE, PICK_UP_DATE, Van_ID, LOY_ACCRUED_PTS, LOY_REDEEMED_PTS, LOY_REDEEMED_MNY, EXT_SOURCE_ID, DISCOUNT_AMT, EXT_SOURCE_TYPE, VEH_HOURS, CREATED_TS, DEL_COUNTRY, AUTH_NUM, SERVER_ID, SYNC_TOKEN, SYNC_NEW_REC}
            ' Assigning ItemArray converts each element to its column's type. An array longer than
            ' the column count throws ArgumentException, and a value that cannot convert throws at
            ' this step. In both cases the exception comes before the row is added, so the table
            ' stays unchanged.
            rowclsDrTRANSH.ItemArray = columnValuesArray
            ' Adding after filling means constraints are checked against the finished row rather
            ' than the all-default one from NewRow. A failure here leaves the row detached and the
            ' table without it.
            Me.Rows.Add(rowclsDrTRANSH)
            ' The returned row is the same object now held by Rows, so later edits through it
            ' change the table's data and its RowState.
            Return rowclsDrTRANSH
        End Function

        ''' <summary>
        ''' Makes DataTable cloning return a typed clsDtTRANSH instead of a plain DataTable.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            ' MyBase.Clone copies the schema into a new instance obtained through CreateInstance.
            ' That is why the cast to clsDtTRANSH succeeds.
            Dim cln As clsDtTRANSH = CType(MyBase.Clone, clsDtTRANSH)
            ' InitVars runs on the copy, not on Me, so whatever per-instance setup it performs is
            ' done for the new table before anyone uses it.
            cln.InitVars()
            ' The copy comes back typed as DataTable to satisfy the override, but callers can cast
            ' it back to clsDtTRANSH.
            Return cln
        End Function

        ''' <summary>
        ''' Called by the DataTable cloning and copying machinery whenever it needs a fresh empty
        ''' table of this kind.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            ' Returning the typed class here keeps clones and copies of this table typed.
            ' Returning a plain DataTable would make the cast in Clone fail.
            Return New clsDtTRANSH
        End Function

    End Class

End Class
