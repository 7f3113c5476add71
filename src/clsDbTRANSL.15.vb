' Holds a typed in-memory table of transaction-line rows (clsDrTRANSL) nested inside a DataSet
' class. Each column is exposed as a DataColumn property that reads a cached field; InitVars fills
' those fields by looking up each column by name in the table's column collection. Rows are added
' either as an existing clsDrTRANSL row or as one argument per column, which AddTRANSLRow packs
' into ItemArray by position and then appends. Clone depends on CreateInstance to produce a
' clsDtTRANSL and then calls InitVars so the copy's properties point at its own columns. InitVars
' has to run after the columns exist and before any column property is read, because each property
' returns only what InitVars last stored.
Partial Friend NotInheritable Class clsDbTRANSL
    Inherits DataSet

    Partial Friend Class clsDtTRANSL
        Inherits TypedTableBase(Of DownloadUtility.clsDbTRANSL.clsDrTRANSL)

        ''' <summary>
        ''' Each column property here returns the DataColumn cached by InitVars, so it gives Nothing
        ''' until InitVars has run, or if no column of that name was found when it ran, since
        ''' DataColumnCollection returns Nothing for an unknown name.
        ''' </summary>
        Public ReadOnly Property UNIT_TAX_COSColumn() As DataColumn
            Get
                Return m_dcUNIT_TAX_COS
            End Get
        End Property

        Public ReadOnly Property TAX_CLAIMABLEColumn() As DataColumn
            Get
                Return m_dcTAX_CLAIMABLE
            End Get
        End Property

        Public ReadOnly Property DEPOSITColumn() As DataColumn
            Get
                Return m_dcDEPOSIT
            End Get
        End Property

        Public ReadOnly Property DEPOSIT_AMOUNTColumn() As DataColumn
            Get
                Return m_dcDEPOSIT_AMOUNT
            End Get
        End Property

        Public ReadOnly Property DEPOSIT_IDColumn() As DataColumn
            Get
                Return m_dcDEPOSIT_ID
            End Get
        End Property

        Public ReadOnly Property DEPOSIT_CR_TYPEColumn() As DataColumn
            Get
                Return m_dcDEPOSIT_CR_TYPE
            End Get
        End Property

        Public ReadOnly Property ORIGINAL_INVColumn() As DataColumn
            Get
                Return m_dcORIGINAL_INV
            End Get
        End Property

        Public ReadOnly Property SOURCEColumn() As DataColumn
            Get
                Return m_dcSOURCE
            End Get
        End Property

        Public ReadOnly Property TYPEColumn() As DataColumn
            Get
                Return m_dcTYPE
            End Get
        End Property

        Public ReadOnly Property NOTESColumn() As DataColumn
            Get
                Return m_dcNOTES
            End Get
        End Property

        Public ReadOnly Property RO_NOTESColumn() As DataColumn
            Get
                Return m_dcRO_NOTES
            End Get
        End Property

        Public ReadOnly Property CR_INV_JOB_CARDColumn() As DataColumn
            Get
                Return m_dcCR_INV_JOB_CARD
            End Get
        End Property

        Public ReadOnly Property TAX_DIFFERENCEColumn() As DataColumn
            Get
                Return m_dcTAX_DIFFERENCE
            End Get
        End Property

        Public ReadOnly Property COST_DIFFERENCEColumn() As DataColumn
            Get
                Return m_dcCOST_DIFFERENCE
            End Get
        End Property

        Public ReadOnly Property TAX_ON_CRINVColumn() As DataColumn
            Get
                Return m_dcTAX_ON_CRINV
            End Get
        End Property

        Public ReadOnly Property VEHICLES_IDColumn() As DataColumn
            Get
                Return m_dcVEHICLES_ID
            End Get
        End Property

        Public ReadOnly Property COST_TYPEColumn() As DataColumn
            Get
                Return m_dcCOST_TYPE
            End Get
        End Property

        Public ReadOnly Property KITColumn() As DataColumn
            Get
                Return m_dcKIT
            End Get
        End Property

        Public ReadOnly Property PROMO_RECColumn() As DataColumn
            Get
                Return m_dcPROMO_REC
            End Get
        End Property

        Public ReadOnly Property SHIPPING_COSTColumn() As DataColumn
            Get
                Return m_dcSHIPPING_COST
            End Get
        End Property

        Public ReadOnly Property DUTYColumn() As DataColumn
            Get
                Return m_dcDUTY
            End Get
        End Property

        Public ReadOnly Property FILLEDColumn() As DataColumn
            Get
                Return m_dcFILLED
            End Get
        End Property

        Public ReadOnly Property PUMPColumn() As DataColumn
            Get
                Return m_dcPUMP
            End Get
        End Property

        Public ReadOnly Property STOCKFILE_PRICEColumn() As DataColumn
            Get
                Return m_dcSTOCKFILE_PRICE
            End Get
        End Property

        Public ReadOnly Property CONTROL_NUMBERColumn() As DataColumn
            Get
                Return m_dcCONTROL_NUMBER
            End Get
        End Property

        Public ReadOnly Property GST_TYPEColumn() As DataColumn
            Get
                Return m_dcGST_TYPE
            End Get
        End Property

        Public ReadOnly Property FOR_BRANCHColumn() As DataColumn
            Get
                Return m_dcFOR_BRANCH
            End Get
        End Property

        Public ReadOnly Property WRECKTRH_IDColumn() As DataColumn
            Get
                Return m_dcWRECKTRH_ID
            End Get
        End Property

        ''' <summary>
        ''' The property name, the field and the lookup name in InitVars all use the spelling
        ''' WRECKTRl_ID. A rename has to keep all three in step with the real column name, or this
        ''' property returns Nothing.
        ''' </summary>
        Public ReadOnly Property WRECKTRl_IDColumn() As DataColumn
            Get
                Return m_dcWRECKTRl_ID
            End Get
        End Property

        Public ReadOnly Property BO_RECEIVE_IDColumn() As DataColumn
            Get
                Return m_dcBO_RECEIVE_ID
            End Get
        End Property

        Public ReadOnly Property SUBLET_IDColumn() As DataColumn
            Get
                Return m_dcSUBLET_ID
            End Get
        End Property

        Public ReadOnly Property FORCE_GSTColumn() As DataColumn
            Get
                Return m_dcFORCE_GST
            End Get
        End Property

        Public ReadOnly Property RECON_RECColumn() As DataColumn
            Get
                Return m_dcRECON_REC
            End Get
        End Property

        Public ReadOnly Property POSITIONColumn() As DataColumn
            Get
                Return m_dcPOSITION
            End Get
        End Property

        Public ReadOnly Property FOREIGN_AMOUNTColumn() As DataColumn
            Get
                Return m_dcFOREIGN_AMOUNT
            End Get
        End Property

        Public ReadOnly Property HOLDBACK_AMTColumn() As DataColumn
            Get
                Return m_dcHOLDBACK_AMT
            End Get
        End Property

        Public ReadOnly Property CLAIM_AMTColumn() As DataColumn
            Get
                Return m_dcCLAIM_AMT
            End Get
        End Property

        Public ReadOnly Property BONUS_AMTColumn() As DataColumn
            Get
                Return m_dcBONUS_AMT
            End Get
        End Property

        Public ReadOnly Property JOBCODE_IDColumn() As DataColumn
            Get
                Return m_dcJOBCODE_ID
            End Get
        End Property

        Public ReadOnly Property ReconL_IDColumn() As DataColumn
            Get
                Return m_dcReconL_ID
            End Get
        End Property

        Public ReadOnly Property BackOrd_TransLColumn() As DataColumn
            Get
                Return m_dcBackOrd_TransL
            End Get
        End Property

        Public ReadOnly Property SERIAL_NOColumn() As DataColumn
            Get
                Return m_dcSERIAL_NO
            End Get
        End Property

        Public ReadOnly Property LOYALTY_POINTSColumn() As DataColumn
            Get
                Return m_dcLOYALTY_POINTS
            End Get
        End Property

        Public ReadOnly Property LOYALTY_ACC_OR_REDColumn() As DataColumn
            Get
                Return m_dcLOYALTY_ACC_OR_RED
            End Get
        End Property

        Public ReadOnly Property PARTS_ALLOCATEDColumn() As DataColumn
            Get
                Return m_dcPARTS_ALLOCATED
            End Get
        End Property

        Public ReadOnly Property FOR_SVC_CLAIMColumn() As DataColumn
            Get
                Return m_dcFOR_SVC_CLAIM
            End Get
        End Property

        Public ReadOnly Property FOR_BILLBACKColumn() As DataColumn
            Get
                Return m_dcFOR_BILLBACK
            End Get
        End Property

        Public ReadOnly Property BILLBACK_REASONColumn() As DataColumn
            Get
                Return m_dcBILLBACK_REASON
            End Get
        End Property

        Public ReadOnly Property RoyRel_Approv_NoColumn() As DataColumn
            Get
                Return m_dcRoyRel_Approv_No
            End Get
        End Property

        Public ReadOnly Property RoyRel_AgreedAmtColumn() As DataColumn
            Get
                Return m_dcRoyRel_AgreedAmt
            End Get
        End Property

        Public ReadOnly Property Unit_Price_OrigColumn() As DataColumn
            Get
                Return m_dcUnit_Price_Orig
            End Get
        End Property

        Public ReadOnly Property SYNC_TOKENColumn() As DataColumn
            Get
                Return m_dcSYNC_TOKEN
            End Get
        End Property

        ''' <summary>
        ''' SYNC_NEW_REC is also the last value packed into the ItemArray by the long AddTRANSLRow
        ''' overload, so it lands in the table's final column only if the column order matches.
        ''' </summary>
        Public ReadOnly Property SYNC_NEW_RECColumn() As DataColumn
            Get
                Return m_dcSYNC_NEW_REC
            End Get
        End Property

        ''' <summary>
        ''' Counts every row in Rows, including rows marked Deleted that have not yet been accepted.
        ''' It can therefore differ from a count of visible rows.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Indexes straight into Rows, so an index outside 0 to Count minus 1 throws. The cast
        ''' assumes every row in the table is a clsDrTRANSL, which holds for rows made by this
        ''' table's NewRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrTRANSL
            Get
                Return CType(Rows(index), clsDrTRANSL)
            End Get
        End Property

        ''' <summary>
        ''' Appends a row the caller has already built, usually one from NewRow that was filled in
        ''' through its typed properties. Nothing is copied, so the same row object becomes part of
        ''' the table.
        ''' </summary>
        Public Overloads Sub AddTRANSLRow(ByVal row As clsDrTRANSL)
            ' DataRowCollection.Add throws an ArgumentException if the row belongs to another
            ' table or is already in this one. It can also throw if a constraint or a non-null
            ' rule on a column is broken.
            Rows.Add(CType(row, DataRow))
        End Sub

        ''' <summary>
        ''' Builds and appends a row from one argument per column and returns it, so the caller gets
        ''' a typed handle to the stored row. Argument order is everything here: the values are
        ''' assigned by position, not by name, so the parameter list must follow the table's column
        ''' order exactly.
        ''' </summary>
        Public Overloads Function AddTRANSLRow(ByVal RECNUM As Integer, ByVal COMPANY_ID As Integer, ByVal BRANCH_ID As Integer, ByVal ID As Integer, ByVal TRANSH_ID As Integer, ByVal PRODDTL_ID As Integer, ByVal GLCHART_ID As Integer, ByVal ACCOUNT_ID As Integer, ByVal SALETYPE_ID As Integer, ByVal ENT_DATE As Date, ByVal POST_DATE As Date, ByVal YEAR As Short, ByVal PERIOD As Short, ByVal DESC As String, ByVal QTY As Decimal, ByVal QTY_DEL_DOCKET As Decimal, ByVal QTY_PRE_SOLD As Decimal, ByVal QTY_LAYBY As Decimal, ByVal QTY_BACK_ORDER As Decimal, ByVal QTY_ORDERED As Decimal, ByVal QTY_RECEIVED As Decimal, ByVal QTY_CREDITED As Decimal, ByVal HOURS_WORKED As Decimal, ByVal USE_PACK_QTY As String, ByVal PACK_QTY As Integer, ByVal ORDERL_ID As Integer, ByVal PRE_SOLD_FLAG As String, ByVal RRP As Decimal, ByVal UNIT_PRICE As Decimal, ByVal AMOUNT As Decimal, ByVal UNIT_COST As Decimal, ByVal SALES_TAX As Decimal, ByVal UNIT_TAX_COS As Decimal, ByVal TAX_CLAIMABLE As Decimal, ByVal DEPOSIT As String, ByVal DEPOSIT_AMOUNT As Decimal, ByVal DEPOSIT_ID As Integer, ByVal DEPOSIT_CR_TYPE As Short, ByVal ORIGINAL_INV As Integer, ByVal SOURCE As String, ByVal TYPE As String, ByVal NOTES As String, ByVal RO_NOTES As String, ByVal CR_INV_JOB_CARD As Integer, ByVal TAX_DIFFERENCE As Decimal, ByVal COST_DIFFERENCE As Decimal, ByVal TAX_ON_CRINV As Decimal, ByVal VEHICLES_ID As Integer, ByVal COST_TYPE As String, ByVal KIT As Integer, ByVal PROMO_REC As Integer, ByVal SHIPPING_COST As Decimal, ByVal DUTY As Decimal, ByVal FILLED As String, ByVal PUMP As Short, ByVal STOCKFILE_PRICE As Decimal, ByVal CONTROL_NUMBER As String, ByVal GST_TYPE As String, ByVal FOR_BRANCH As Integer, ByVal WRECKTRH_ID As Integer, ByVal WRECKTRl_ID As Integer, ByVal BO_RECEIVE_ID As Integer, ByVal SUBLET_ID As Integer, ByVal FORCE_GST As String, ByVal RECON_REC As Integer, ByVal POSITION As Integer, ByVal FOREIGN_AMOUNT As Decimal, ByVal HOLDBACK_AMT As Decimal, ByVal CLAIM_AMT As Decimal, ByVal BONUS_AMT As Decimal, ByVal JOBCODE_ID As Integer, ByVal ReconL_ID As Integer, ByVal BackOrd_TransL As Integer, ByVal SERIAL_NO As String, ByVal LOYALTY_POINTS As Integer, ByVal LOYALTY_ACC_OR_RED As String, ByVal PARTS_ALLOCATED As String, ByVal FOR_SVC_CLAIM As String, ByVal FOR_BILLBACK As String, ByVal BILLBACK_REASON As String, ByVal RoyRel_Approv_No As String, ByVal RoyRel_AgreedAmt As Decimal, ByVal Unit_Price_Orig As Decimal, ByVal SYNC_TOKEN As Integer, ByVal SYNC_NEW_REC As Integer) As clsDrTRANSL
            ' NewRow gives a detached row that already has this table's schema and the columns'
            ' default values. It is not yet in Rows, so if a later step throws, the table is left
            ' unchanged.
            Dim rowclsDrTRANSL As clsDrTRANSL = CType(NewRow, clsDrTRANSL)
            ' The array mirrors the parameters one-to-one. For example, UNIT_TAX_COS is the 33rd
            ' entry and so is written to the column at index 32, which is also the 33rd column
            ' InitVars resolves. Inserting or reordering a parameter without doing the same to the
            ' table's columns puts values in the wrong fields.
            Dim columnValuesArray() As Object = New Object() {RECNUM, COMPANY_ID, BRANCH_ID, ID, TRANSH_ID, PRODDTL_ID, GLCHART_ID, ACCOUNT_ID, SALETYPE_ID, ENT_DATE, POST_DATE, YEAR, PERIOD, DESC, QTY, QTY_DEL_DOCKET, QTY_PRE_SOLD, QTY_LAYBY, QTY_BACK_ORDER, QTY_ORDERED, QTY_RECEIVED, QTY_CREDITED, HOURS_WORKED, USE_PACK_QTY, PACK_QTY, ORDERL_ID, PRE_SOLD_FLAG, RRP, UNIT_PRICE, AMOUNT, UNIT_COST, SALES_TAX, UNIT_TAX_COS, TAX_CLAIMABLE, DEPOSIT, DEPOSIT_AMOUNT, DEPOSIT_ID, DEPOSIT_CR_TYPE, ORIGINAL_INV, SOURCE, TYPE, NOTES, RO_NOTES, CR_INV_JOB_CARD, TAX_DIFFERENCE, COST_DIFFERENCE, TAX_ON_CRINV, VEHICLES_ID, COST_TYPE, KIT, PROMO_REC, SHIPPING_COST, DUTY, FILLED, PUMP, STOCKFILE_PRICE, CONTROL_NUMBER, GST_TYPE, FOR_BRANCH, WRECKTRH_ID, WRECKTRl_ID, BO_RECEIVE_ID, SUBLET_ID, FORCE_GST, RECON_REC, POSITION, FOREIGN_AMOUNT, HOLDBACK_AMT, CLAIM_AMT, BONUS_AMT, JOBCODE_ID, ReconL_ID, BackOrd_TransL, SERIAL_NO, LOYALTY_POINTS, LOYALTY_ACC_OR_RED, PARTS_ALLOCATED, FOR_SVC_CLAIM, FOR_BILLBACK, BILLBACK_REASON, RoyRel_Approv_No, RoyRel_AgreedAmt, Unit_Price_Orig, SYNC_TOKEN, SYNC_NEW_REC}
            ' ItemArray converts each value to its column's DataType, throwing ArgumentException
            ' when a value cannot be converted, and also throws if the array is longer than the
            ' column count. A String argument passed as Nothing counts as no value, so that column
            ' keeps its default instead of being set.
            rowclsDrTRANSL.ItemArray = columnValuesArray
            ' The row only joins the table here, after all values are set. Column and constraint
            ' checks therefore run once against the complete row.
            Rows.Add(rowclsDrTRANSL)
            ' The returned reference is the same row now held in Rows, so changes made through it
            ' change the table's data.
            Return rowclsDrTRANSL
        End Function

        ''' <summary>
        ''' Copies the schema only, with no rows, and returns a table of this same typed class.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            ' DataTable.Clone builds the new table through CreateInstance, so this cast succeeds
            ' only because CreateInstance below returns a clsDtTRANSL.
            Dim cln As clsDtTRANSL = CType(MyBase.Clone, clsDtTRANSL)
            ' The cloned table has its own DataColumn objects. Rebinding the cached fields makes
            ' the clone's column properties return those columns rather than whatever the new
            ' instance held before.
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Called by the DataTable base when it needs a new empty table of the same kind, as in
        ''' Clone. Returning the typed class here keeps copies typed instead of falling back to a
        ''' plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtTRANSL()
        End Function

        ''' <summary>
        ''' Refreshes all 85 cached column fields from the current column collection, one name
        ''' lookup each. Run it again whenever the table's columns are replaced or rebuilt, because
        ''' the fields are snapshots and do not follow later changes.
        ''' </summary>
        Friend Sub InitVars()
            ' A name lookup is case-sensitive first and falls back to a case-insensitive match
            ' only when exactly one column fits. A name with no match leaves the field as Nothing
            ' instead of throwing.
            m_dcRECNUM = MyBase.Columns("RECNUM")
            m_dcCOMPANY_ID = MyBase.Columns("COMPANY_ID")
            m_dcBRANCH_ID = MyBase.Columns("BRANCH_ID")
            m_dcID = MyBase.Columns("ID")
            m_dcTRANSH_ID = MyBase.Columns("TRANSH_ID")
            m_dcPRODDTL_ID = MyBase.Columns("PRODDTL_ID")
            m_dcGLCHART_ID = MyBase.Columns("GLCHART_ID")
            m_dcACCOUNT_ID = MyBase.Columns("ACCOUNT_ID")
            m_dcSALETYPE_ID = MyBase.Columns("SALETYPE_ID")
            m_dcENT_DATE = MyBase.Columns("ENT_DATE")
            m_dcPOST_DATE = MyBase.Columns("POST_DATE")
            m_dcYEAR = MyBase.Columns("YEAR")
            m_dcPERIOD = MyBase.Columns("PERIOD")
            m_dcDESC = MyBase.Columns("DESC")
            m_dcQTY = MyBase.Columns("QTY")
            m_dcQTY_DEL_DOCKET = MyBase.Columns("QTY_DEL_DOCKET")
            m_dcQTY_PRE_SOLD = MyBase.Columns("QTY_PRE_SOLD")
            m_dcQTY_LAYBY = MyBase.Columns("QTY_LAYBY")
            m_dcQTY_BACK_ORDER = MyBase.Columns("QTY_BACK_ORDER")
            m_dcQTY_ORDERED = MyBase.Columns("QTY_ORDERED")
            m_dcQTY_RECEIVED = MyBase.Columns("QTY_RECEIVED")
            m_dcQTY_CREDITED = MyBase.Columns("QTY_CREDITED")
            m_dcHOURS_WORKED = MyBase.Columns("HOURS_WORKED")
            m_dcUSE_PACK_QTY = MyBase.Columns("USE_PACK_QTY")
            m_dcPACK_QTY = MyBase.Columns("PACK_QTY")
            m_dcORDERL_ID = MyBase.Columns("ORDERL_ID")
            m_dcPRE_SOLD_FLAG = MyBase.Columns("PRE_SOLD_FLAG")
            m_dcRRP = MyBase.Columns("RRP")
            m_dcUNIT_PRICE = MyBase.Columns("UNIT_PRICE")
            m_dcAMOUNT = MyBase.Columns("AMOUNT")
            m_dcUNIT_COST = MyBase.Columns("UNIT_COST")
            m_dcSALES_TAX = MyBase.Columns("SALES_TAX")
            m_dcUNIT_TAX_COS = MyBase.Columns("UNIT_TAX_COS")
            m_dcTAX_CLAIMABLE = MyBase.Columns("TAX_CLAIMABLE")
            m_dcDEPOSIT = MyBase.Columns("DEPOSIT")
            m_dcDEPOSIT_AMOUNT = MyBase.Columns("DEPOSIT_AMOUNT")
            m_dcDEPOSIT_ID = MyBase.Columns("DEPOSIT_ID")
            m_dcDEPOSIT_CR_TYPE = MyBase.Columns("DEPOSIT_CR_TYPE")
            m_dcORIGINAL_INV = MyBase.Columns("ORIGINAL_INV")
            m_dcSOURCE = MyBase.Columns("SOURCE")
            m_dcTYPE = MyBase.Columns("TYPE")
            m_dcNOTES = MyBase.Columns("NOTES")
            m_dcRO_NOTES = MyBase.Columns("RO_NOTES")
            m_dcCR_INV_JOB_CARD = MyBase.Columns("CR_INV_JOB_CARD")
            m_dcTAX_DIFFERENCE = MyBase.Columns("TAX_DIFFERENCE")
            m_dcCOST_DIFFERENCE = MyBase.Columns("COST_DIFFERENCE")
            m_dcTAX_ON_CRINV = MyBase.Columns("TAX_ON_CRINV")
            m_dcVEHICLES_ID = MyBase.Columns("VEHICLES_ID")
            m_dcCOST_TYPE = MyBase.Columns("COST_TYPE")
            m_dcKIT = MyBase.Columns("KIT")
            m_dcPROMO_REC = MyBase.Columns("PROMO_REC")
            m_dcSHIPPING_COST = MyBase.Columns("SHIPPING_COST")
            m_dcDUTY = MyBase.Columns("DUTY")
            m_dcFILLED = MyBase.Columns("FILLED")
            m_dcPUMP = MyBase.Columns("PUMP")
            m_dcSTOCKFILE_PRICE = MyBase.Columns("STOCKFILE_PRICE")
            m_dcCONTROL_NUMBER = MyBase.Columns("CONTROL_NUMBER")
            m_dcGST_TYPE = MyBase.Columns("GST_TYPE")
            m_dcFOR_BRANCH = MyBase.Columns("FOR_BRANCH")
            m_dcWRECKTRH_ID = MyBase.Columns("WRECKTRH_ID")
            ' This lookup uses the spelling WRECKTRl_ID, matching the field and the property of
            ' that name. Its only difference from WRECKTRH_ID in the line above is the letter
            ' before _ID.
            m_dcWRECKTRl_ID = MyBase.Columns("WRECKTRl_ID")
            m_dcBO_RECEIVE_ID = MyBase.Columns("BO_RECEIVE_ID")
            m_dcSUBLET_ID = MyBase.Columns("SUBLET_ID")
            m_dcFORCE_GST = MyBase.Columns("FORCE_GST")
            m_dcRECON_REC = MyBase.Columns("RECON_REC")
            m_dcPOSITION = MyBase.Columns("POSITION")
            m_dcFOREIGN_AMOUNT = MyBase.Columns("FOREIGN_AMOUNT")
            m_dcHOLDBACK_AMT = MyBase.Columns("HOLDBACK_AMT")
            m_dcCLAIM_AMT = MyBase.Columns("CLAIM_AMT")
            m_dcBONUS_AMT = MyBase.Columns("BONUS_AMT")
            m_dcJOBCODE_ID = MyBase.Columns("JOBCODE_ID")
            m_dcReconL_ID = MyBase.Columns("ReconL_ID")
            m_dcBackOrd_TransL = MyBase.Columns("BackOrd_TransL")
            m_dcSERIAL_NO = MyBase.Columns("SERIAL_NO")
            m_dcLOYALTY_POINTS = MyBase.Columns("LOYALTY_POINTS")
            m_dcLOYALTY_ACC_OR_RED = MyBase.Columns("LOYALTY_ACC_OR_RED")
            m_dcPARTS_ALLOCATED = MyBase.Columns("PARTS_ALLOCATED")
            m_dcFOR_SVC_CLAIM = MyBase.Columns("FOR_SVC_CLAIM")
            m_dcFOR_BILLBACK = MyBase.Columns("FOR_BILLBACK")
            m_dcBILLBACK_REASON = MyBase.Columns("BILLBACK_REASON")
            m_dcRoyRel_Approv_No = MyBase.Columns("RoyRel_Approv_No")
            m_dcRoyRel_AgreedAmt = MyBase.Columns("RoyRel_AgreedAmt")
            m_dcUnit_Price_Orig = MyBase.Columns("Unit_Price_Orig")
            m_dcSYNC_TOKEN = MyBase.Columns("SYNC_TOKEN")
            ' This is the last of the 85 lookups and matches the last value in AddTRANSLRow's
            ' array. Any column added to the table needs a field, a lookup here, a property and a
            ' parameter in the same position.
            m_dcSYNC_NEW_REC = MyBase.Columns("SYNC_NEW_REC")
        End Sub

    End Class

End Class
