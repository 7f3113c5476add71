' Defines the typed product table nested inside a DataSet subclass. Each column is cached in a
' private DataColumn field, exposed through a read-only accessor, and bound by InitVars, which
' looks each column up by name in the table's Columns collection. New rows come from
' AddPRODUCTRow, which either appends a row that already exists or takes one typed argument per
' column, packs the arguments by position into a fresh row's ItemArray and appends that row. Count
' and the default Item property read back through Rows. InitVars must run once the columns exist,
' and Clone calls it again so a copied table binds its fields to its own columns.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data

Partial Friend NotInheritable Class clsDbPRODUCT

    Inherits DataSet

    Partial Friend Class clsDtPRODUCT
        Inherits TypedTableBase(Of clsDrPRODUCT)

        ''' <summary>
        ''' Cached column references, one per column of the product table. They start as Nothing and
        ''' get values only when InitVars runs. Until then, every accessor below returns Nothing.
        ''' </summary>
        Private m_dcCOMPANY_ID As DataColumn
        Private m_dcBRANCH_ID As DataColumn
        ''' <summary>
        ''' Holds the table's ID column, which is separate from COMPANY_ID, BRANCH_ID and the RECNUM
        ''' column bound in InitVars. Any key or uniqueness rule is set wherever the columns are
        ''' created, not in this class.
        ''' </summary>
        Private m_dcID As DataColumn
        Private m_dcPRODGRP_ID As DataColumn
        Private m_dcMATRIXL_ID As DataColumn
        Private m_dcITEM_CODE As DataColumn
        Private m_dcBARCODE As DataColumn
        Private m_dcSUPPLIER_ID As DataColumn
        Private m_dcSUPERSEDING_ID As DataColumn
        Private m_dcDESC As DataColumn
        ''' <summary>
        ''' The field name keeps the lower-case spelling of the column name passed to Columns in
        ''' InitVars. A rename must change both places together.
        ''' </summary>
        Private m_dcdesc2 As DataColumn
        Private m_dcDATE_CREATED As DataColumn
        Private m_dcTYPE As DataColumn
        Private m_dcALTERNATE_COUNT As DataColumn
        Private m_dcUNITS As DataColumn
        Private m_dcPURCH_PACK_QTY As DataColumn
        Private m_dcSELL_PACK_QTY As DataColumn
        Private m_dcSELL_QTY As DataColumn
        Private m_dcDEPOSIT_CHARGE As DataColumn
        Private m_dcTRACK_SERIAL_NO As DataColumn
        Private m_dcWARRANTY_PERIOD As DataColumn
        Private m_dcSHOWROOM_STOCK As DataColumn
        Private m_dcCHARGE_HOURS As DataColumn
        Private m_dcMECHANIC_HOURS As DataColumn
        Private m_dcFIXED_PRICE As DataColumn
        Private m_dcKIT As DataColumn
        ''' <summary>
        ''' Also keeps the lower-case column name used in InitVars, like desc2.
        ''' </summary>
        Private m_dcjob_type As DataColumn
        Private m_dcCOMMENTS As DataColumn
        Private m_dcRO_COMMENTS As DataColumn
        Private m_dcBUY_IN As DataColumn
        Private m_dcNO_UPDATE_QTY As DataColumn
        Private m_dcFRANCHISE_ID As DataColumn
        Private m_dcGST_FREE As DataColumn
        Private m_dcDUTY_PERCENT As DataColumn
        Private m_dcGRADE As DataColumn
        Private m_dcHOLDEN_JOB_CODE As DataColumn
        Private m_dcWEIGHT As DataColumn
        Private m_dcPRINT_NOTE As DataColumn
        Private m_dcPICTURE As DataColumn
        Private m_dcDISMANTLE As DataColumn
        Private m_dcSELL_CATEGORY As DataColumn
        Private m_dcRECONDITIONED As DataColumn
        Private m_dcNO_WEB As DataColumn
        Private m_dcWORD_SEARCH As DataColumn
        Private m_dcBRAND As DataColumn
        Private m_dcIRN As DataColumn
        Private m_dcWAREHOUSE_SUPPLIER As DataColumn
        Private m_dcLOYALTY_PTS_ACC As DataColumn
        Private m_dcLOYALTY_PTS_RED As DataColumn
        Private m_dcSERVICE_CLAIM As DataColumn
        Private m_dcDT_LASTUPDATED As DataColumn
        Private m_dcFreightByTruck As DataColumn
        Private m_dcReplenishCode As DataColumn
        Private m_dcOnlineComments As DataColumn
        Private m_dcWebBookingSeq As DataColumn
        Private m_dcLength_mm As DataColumn
        Private m_dcSALETYPE_ID As DataColumn
        Private m_dcREPCOSKU As DataColumn
        Private m_dcASHDOWNSKU As DataColumn
        Private m_dcSERVER_ERROR As DataColumn
        Private m_dcSYNC_TOKEN As DataColumn
        Private m_dcSYNC_NEW_REC As DataColumn

        ''' <summary>
        ''' Each accessor returns the cached field, not a new lookup. Callers therefore get the
        ''' column that InitVars bound on this table instance, or Nothing if InitVars has not run or
        ''' found no column of that name.
        ''' </summary>
        Public ReadOnly Property WARRANTY_PERIODColumn() As DataColumn
            Get
                Return m_dcWARRANTY_PERIOD
            End Get
        End Property

        Public ReadOnly Property SHOWROOM_STOCKColumn() As DataColumn
            Get
                Return m_dcSHOWROOM_STOCK
            End Get
        End Property

        Public ReadOnly Property CHARGE_HOURSColumn() As DataColumn
            Get
                Return m_dcCHARGE_HOURS
            End Get
        End Property

        Public ReadOnly Property MECHANIC_HOURSColumn() As DataColumn
            Get
                Return m_dcMECHANIC_HOURS
            End Get
        End Property

        Public ReadOnly Property FIXED_PRICEColumn() As DataColumn
            Get
                Return m_dcFIXED_PRICE
            End Get
        End Property

        Public ReadOnly Property KITColumn() As DataColumn
            Get
                Return m_dcKIT
            End Get
        End Property

        ''' <summary>
        ''' Named in lower case to match the field and the column name used in InitVars.
        ''' </summary>
        Public ReadOnly Property job_typeColumn() As DataColumn
            Get
                Return m_dcjob_type
            End Get
        End Property

        Public ReadOnly Property COMMENTSColumn() As DataColumn
            Get
                Return m_dcCOMMENTS
            End Get
        End Property

        Public ReadOnly Property RO_COMMENTSColumn() As DataColumn
            Get
                Return m_dcRO_COMMENTS
            End Get
        End Property

        Public ReadOnly Property BUY_INColumn() As DataColumn
            Get
                Return m_dcBUY_IN
            End Get
        End Property

        Public ReadOnly Property NO_UPDATE_QTYColumn() As DataColumn
            Get
                Return m_dcNO_UPDATE_QTY
            End Get
        End Property

        Public ReadOnly Property FRANCHISE_IDColumn() As DataColumn
            Get
                Return m_dcFRANCHISE_ID
            End Get
        End Property

        Public ReadOnly Property GST_FREEColumn() As DataColumn
            Get
                Return m_dcGST_FREE
            End Get
        End Property

        Public ReadOnly Property DUTY_PERCENTColumn() As DataColumn
            Get
                Return m_dcDUTY_PERCENT
            End Get
        End Property

        Public ReadOnly Property GRADEColumn() As DataColumn
            Get
                Return m_dcGRADE
            End Get
        End Property

        Public ReadOnly Property HOLDEN_JOB_CODEColumn() As DataColumn
            Get
                Return m_dcHOLDEN_JOB_CODE
            End Get
        End Property

        Public ReadOnly Property WEIGHTColumn() As DataColumn
            Get
                Return m_dcWEIGHT
            End Get
        End Property

        Public ReadOnly Property PRINT_NOTEColumn() As DataColumn
            Get
                Return m_dcPRINT_NOTE
            End Get
        End Property

        ''' <summary>
        ''' Holds a String value, as the PICTURE parameter of AddPRODUCTRow shows, and not binary
        ''' data.
        ''' </summary>
        Public ReadOnly Property PICTUREColumn() As DataColumn
            Get
                Return m_dcPICTURE
            End Get
        End Property

        Public ReadOnly Property DISMANTLEColumn() As DataColumn
            Get
                Return m_dcDISMANTLE
            End Get
        End Property

        Public ReadOnly Property SELL_CATEGORYColumn() As DataColumn
            Get
                Return m_dcSELL_CATEGORY
            End Get
        End Property

        Public ReadOnly Property RECONDITIONEDColumn() As DataColumn
            Get
                Return m_dcRECONDITIONED
            End Get
        End Property

        Public ReadOnly Property NO_WEBColumn() As DataColumn
            Get
                Return m_dcNO_WEB
            End Get
        End Property

        Public ReadOnly Property WORD_SEARCHColumn() As DataColumn
            Get
                Return m_dcWORD_SEARCH
            End Get
        End Property

        Public ReadOnly Property BRANDColumn() As DataColumn
            Get
                Return m_dcBRAND
            End Get
        End Property

        Public ReadOnly Property IRNColumn() As DataColumn
            Get
                Return m_dcIRN
            End Get
        End Property

        Public ReadOnly Property WAREHOUSE_SUPPLIERColumn() As DataColumn
            Get
                Return m_dcWAREHOUSE_SUPPLIER
            End Get
        End Property

        Public ReadOnly Property LOYALTY_PTS_ACCColumn() As DataColumn
            Get
                Return m_dcLOYALTY_PTS_ACC
            End Get
        End Property

        Public ReadOnly Property LOYALTY_PTS_REDColumn() As DataColumn
            Get
                Return m_dcLOYALTY_PTS_RED
            End Get
        End Property

        Public ReadOnly Property SERVICE_CLAIMColumn() As DataColumn
            Get
                Return m_dcSERVICE_CLAIM
            End Get
        End Property

        ''' <summary>
        ''' Holds the DT_LASTUPDATED column, which AddPRODUCTRow fills with whatever Date the caller
        ''' passes. Nothing in this class updates it automatically when a row changes.
        ''' </summary>
        Public ReadOnly Property DT_LASTUPDATEDColumn() As DataColumn
            Get
                Return m_dcDT_LASTUPDATED
            End Get
        End Property

        Public ReadOnly Property FreightByTruckColumn() As DataColumn
            Get
                Return m_dcFreightByTruck
            End Get
        End Property

        Public ReadOnly Property ReplenishCodeColumn() As DataColumn
            Get
                Return m_dcReplenishCode
            End Get
        End Property

        Public ReadOnly Property OnlineCommentsColumn() As DataColumn
            Get
                Return m_dcOnlineComments
            End Get
        End Property

        Public ReadOnly Property WebBookingSeqColumn() As DataColumn
            Get
                Return m_dcWebBookingSeq
            End Get
        End Property

        Public ReadOnly Property Length_mmColumn() As DataColumn
            Get
                Return m_dcLength_mm
            End Get
        End Property

        Public ReadOnly Property SALETYPE_IDColumn() As DataColumn
            Get
                Return m_dcSALETYPE_ID
            End Get
        End Property

        Public ReadOnly Property REPCOSKUColumn() As DataColumn
            Get
                Return m_dcREPCOSKU
            End Get
        End Property

        Public ReadOnly Property ASHDOWNSKUColumn() As DataColumn
            Get
                Return m_dcASHDOWNSKU
            End Get
        End Property

        ''' <summary>
        ''' Holds the SERVER_ERROR column, a String column like the two SKU columns above.
        ''' </summary>
        Public ReadOnly Property SERVER_ERRORColumn() As DataColumn
            Get
                Return m_dcSERVER_ERROR
            End Get
        End Property

        ''' <summary>
        ''' Holds the SYNC_TOKEN column, filled through an Integer parameter in AddPRODUCTRow.
        ''' </summary>
        Public ReadOnly Property SYNC_TOKENColumn() As DataColumn
            Get
                Return m_dcSYNC_TOKEN
            End Get
        End Property

        ''' <summary>
        ''' Holds the SYNC_NEW_REC column. This is the last column bound in InitVars and the last
        ''' value in AddPRODUCTRow's array.
        ''' </summary>
        Public ReadOnly Property SYNC_NEW_RECColumn() As DataColumn
            Get
                Return m_dcSYNC_NEW_REC
            End Get
        End Property

        ''' <summary>
        ''' Counts every row in Rows, including rows marked Deleted but not yet accepted. For a
        ''' table holding three rows, one of them deleted, Count returns 3.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Appends a row the caller already built, normally one from NewRow on this table. Rows.Add
        ''' raises an error if the row already belongs to a table or breaks a constraint the table
        ''' carries. On success, the row's state becomes Added.
        ''' </summary>
        Public Overloads Sub AddPRODUCTRow(ByVal row As clsDrPRODUCT)

            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Casts the row at a zero-based position to the typed row class. An index below 0 or at
        ''' least Count raises an error from Rows. For example, with Count equal to 2, Item(2) fails
        ''' and Item(1) returns the second row.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As clsDrPRODUCT
            Get
                Return CType(Rows(index), clsDrPRODUCT)
            End Get
        End Property

        ''' <summary>
        ''' Builds, fills and appends a complete row in one call, returning the new row so the
        ''' caller can keep using it. The parameters are value types or String, so this overload
        ''' cannot leave a Date or numeric column as DBNull. Narrower types limit the range at the
        ''' call: WARRANTY_PERIOD must fit a Byte (0 to 255), and ALTERNATE_COUNT and WebBookingSeq
        ''' must fit a Short. With Option Strict Off, passing 300 as WARRANTY_PERIOD compiles but
        ''' raises an overflow error before the row is created.
        ''' </summary>
        Public Overloads Function AddPRODUCTRow(ByVal RECNUM As Integer, _
                                                   ByVal COMPANY_ID As Integer, _
                                                   ByVal BRANCH_ID As Integer, _
                                                   ByVal ID As Integer, _
                                                   ByVal PRODGRP_ID As Integer, _
                                                   ByVal MATRIXL_ID As Integer, _
                                                   ByVal ITEM_CODE As String, _
                                                   ByVal BARCODE As String, _
                                                   ByVal SUPPLIER_ID As Integer, _
                                                   ByVal SUPERSEDING_ID As Integer, _
                                                   ByVal DESC As String, _
                                                   ByVal desc2 As String, _
                                                   ByVal DATE_CREATED As Date, _
                                                   ByVal TYPE As String, _
                                                   ByVal ALTERNATE_COUNT As Short, _
                                                   ByVal UNITS As String, _
                                                   ByVal PURCH_PACK_QTY As Integer, _
                                                   ByVal SELL_PACK_QTY As Integer, _
                                                   ByVal SELL_QTY As Integer, _
                                                   ByVal DEPOSIT_CHARGE As Decimal, _
                                                   ByVal TRACK_SERIAL_NO As String, _
                                                   ByVal WARRANTY_PERIOD As Byte, _
                                                   ByVal SHOWROOM_STOCK As String, _
                                                   ByVal CHARGE_HOURS As Decimal, _
                                                   ByVal MECHANIC_HOURS As Decimal, _
                                                   ByVal FIXED_PRICE As String, _
                                                   ByVal KIT As String, _
                                                   ByVal job_type As String, _
                                                   ByVal COMMENTS As String, _
                                                   ByVal RO_COMMENTS As String, _
                                                   ByVal BUY_IN As String, _
                                                   ByVal NO_UPDATE_QTY As String, _
                                                   ByVal FRANCHISE_ID As Integer, _
                                                   ByVal GST_FREE As String, _
                                                   ByVal DUTY_PERCENT As Decimal, _
                                                   ByVal GRADE As String, _
                                                   ByVal HOLDEN_JOB_CODE As String, _
                                                   ByVal WEIGHT As Decimal, _
                                                   ByVal PRINT_NOTE As String, _
                                                   ByVal PICTURE As String, _
                                                   ByVal DISMANTLE As String, _
                                                   ByVal SELL_CATEGORY As String, _
                                                   ByVal RECONDITIONED As String, _
                                                   ByVal NO_WEB As String, _
                                                   ByVal WORD_SEARCH As String, _
                                                   ByVal BRAND As String, _
                                                   ByVal IRN As String, _
                                                   ByVal WAREHOUSE_SUPPLIER As String, _
                                                   ByVal LOYALTY_PTS_ACC As Integer, _
                                                   ByVal LOYALTY_PTS_RED As Integer, _
                                                   ByVal SERVICE_CLAIM As Decimal, _
                                                   ByVal DT_LASTUPDATED As Date, _
                                                   ByVal FreightByTruck As String, _
                                                   ByVal ReplenishCode As String, _
                                                   ByVal OnlineComments As String, _
                                                   ByVal WebBookingSeq As Short, _
                                                   ByVal Length_mm As Integer, _
                                                   ByVal SALETYPE_ID As Integer, _
                                                   ByVal REPCOSKU As String, _
                                                   ByVal ASHDOWNSKU As String, _
                                                   ByVal SERVER_ERROR As String, _
                                                   ByVal SYNC_TOKEN As Integer, _
                                                   ByVal SYNC_NEW_REC As Integer) As clsDrPRODUCT
            ' NewRow creates a detached row with the table's schema and column defaults. The CType
            ' succeeds only if the table produces clsDrPRODUCT rows, so a change to row creation
            ' shows up here as a cast error.
            Dim ret_val As clsDrPRODUCT = CType(NewRow, clsDrPRODUCT)

            ' Values are matched to columns by position, not by name. The order here must follow
            ' the table's column order exactly. For example, ITEM_CODE is the seventh value, so it
            ' lands in whichever column is seventh. If a column were inserted before it in the
            ' schema, the item code would silently fill the wrong column, or fail on a type
            ' mismatch.
            Dim columnValuesArray() As Object = New Object() {RECNUM, COMPANY_ID, BRANCH_ID, ID, _
                PRODGRP_ID, MATRIXL_ID, ITEM_CODE, BARCODE, SUPPLIER_ID, SUPERSEDING_ID, _
                DESC, desc2, DATE_CREATED, TYPE, ALTERNATE_COUNT, UNITS, PURCH_PACK_QTY, _
                SELL_PACK_QTY, SELL_QTY, DEPOSIT_CHARGE, TRACK_SERIAL_NO, WARRANTY_PERIOD, _
                SHOWROOM_STOCK, CHARGE_HOURS, MECHANIC_HOURS, FIXED_PRICE, KIT, job_type, _
                COMMENTS, RO_COMMENTS, BUY_IN, NO_UPDATE_QTY, FRANCHISE_ID, GST_FREE, DUTY_PERCENT, _
                GRADE, HOLDEN_JOB_CODE, WEIGHT, PRINT_NOTE, PICTURE, DISMANTLE, SELL_CATEGORY, _
                RECONDITIONED, NO_WEB, WORD_SEARCH, BRAND, IRN, WAREHOUSE_SUPPLIER, LOYALTY_PTS_ACC, _
                LOYALTY_PTS_RED, SERVICE_CLAIM, DT_LASTUPDATED, FreightByTruck, ReplenishCode, _
                OnlineComments, WebBookingSeq, Length_mm, SALETYPE_ID, REPCOSKU, ASHDOWNSKU, _
                SERVER_ERROR, SYNC_TOKEN, SYNC_NEW_REC}

            ' Assigning ItemArray writes every value in one step, converting each to its column's
            ' DataType. An array longer than the column collection, or a value that cannot
            ' convert, raises an error here. In that case the row is never added, because the Add
            ' below is not reached.
            ret_val.ItemArray = columnValuesArray

            ' The row joins the table only at this point. Constraint checks and row-changed events
            ' run here, after all values are set, so handlers see a fully filled row.
            Rows.Add(ret_val)

            ' The returned row is the same instance now in Rows, so later edits through it change
            ' the table's data.
            Return ret_val
        End Function

        ''' <summary>
        ''' Returns an empty table with the same schema, typed as clsDtPRODUCT, so callers can cast
        ''' the result back to the product table.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            ' The base Clone creates the new table through CreateInstance and copies the schema
            ' but no rows. The cached column fields of the new instance are not taken from this
            ' table.
            Dim ret_val As clsDtPRODUCT = CType(MyBase.Clone(), clsDtPRODUCT)
            ' Rebinds the clone's cached fields to the clone's own columns. Without this call, the
            ' clone's accessors would return Nothing instead of its columns.
            ret_val.InitVars()
            Return ret_val
        End Function

        ''' <summary>
        ''' Called by the base DataTable when it needs a fresh table of this type, as in Clone
        ''' above. Returning the typed class here is what lets the cast in Clone succeed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtPRODUCT()
        End Function

        ''' <summary>
        ''' Binds each cached field by looking up its column name in Columns. A name with no
        ''' matching column leaves that field Nothing instead of raising an error, so a misspelt
        ''' name here only shows up later, when its accessor returns Nothing. Call this after the
        ''' columns exist and after any schema copy; calling it more than once just rebinds the same
        ''' fields.
        ''' </summary>
        Friend Sub InitVars()

            ' RECNUM comes first, matching its first place in AddPRODUCTRow's value array. It has
            ' no accessor among those shown here.
            m_dcRECNUM = Columns("RECNUM")
            m_dcCOMPANY_ID = Columns("COMPANY_ID")
            m_dcBRANCH_ID = Columns("BRANCH_ID")
            m_dcID = Columns("ID")
            m_dcPRODGRP_ID = Columns("PRODGRP_ID")
            m_dcMATRIXL_ID = Columns("MATRIXL_ID")
            m_dcITEM_CODE = Columns("ITEM_CODE")
            m_dcBARCODE = Columns("BARCODE")
            m_dcSUPPLIER_ID = Columns("SUPPLIER_ID")
            m_dcSUPERSEDING_ID = Columns("SUPERSEDING_ID")
            ' DESC and desc2 are separate columns. Each lookup string must keep the spelling the
            ' schema uses.
            m_dcDESC = Columns("DESC")
            m_dcdesc2 = Columns("desc2")
            m_dcDATE_CREATED = Columns("DATE_CREATED")
            m_dcTYPE = Columns("TYPE")
            m_dcALTERNATE_COUNT = Columns("ALTERNATE_COUNT")
            m_dcUNITS = Columns("UNITS")
            m_dcPURCH_PACK_QTY = Columns("PURCH_PACK_QTY")
            m_dcSELL_PACK_QTY = Columns("SELL_PACK_QTY")
            m_dcSELL_QTY = Columns("SELL_QTY")
            m_dcDEPOSIT_CHARGE = Columns("DEPOSIT_CHARGE")
            m_dcTRACK_SERIAL_NO = Columns("TRACK_SERIAL_NO")
            m_dcWARRANTY_PERIOD = Columns("WARRANTY_PERIOD")
            m_dcSHOWROOM_STOCK = Columns("SHOWROOM_STOCK")
            m_dcCHARGE_HOURS = Columns("CHARGE_HOURS")
            m_dcMECHANIC_HOURS = Columns("MECHANIC_HOURS")
            m_dcFIXED_PRICE = Columns("FIXED_PRICE")
            m_dcKIT = Columns("KIT")
            ' The lookup uses the lower-case name job_type, matching the field and its accessor.
            m_dcjob_type = Columns("job_type")
            m_dcCOMMENTS = Columns("COMMENTS")
            m_dcRO_COMMENTS = Columns("RO_COMMENTS")
            m_dcBUY_IN = Columns("BUY_IN")
            m_dcNO_UPDATE_QTY = Columns("NO_UPDATE_QTY")
            m_dcFRANCHISE_ID = Columns("FRANCHISE_ID")
            m_dcGST_FREE = Columns("GST_FREE")
            m_dcDUTY_PERCENT = Columns("DUTY_PERCENT")
            m_dcGRADE = Columns("GRADE")
            m_dcHOLDEN_JOB_CODE = Columns("HOLDEN_JOB_CODE")
            m_dcWEIGHT = Columns("WEIGHT")
            m_dcPRINT_NOTE = Columns("PRINT_NOTE")
            m_dcPICTURE = Columns("PICTURE")
            m_dcDISMANTLE = Columns("DISMANTLE")
            m_dcSELL_CATEGORY = Columns("SELL_CATEGORY")
            m_dcRECONDITIONED = Columns("RECONDITIONED")
            m_dcNO_WEB = Columns("NO_WEB")
            m_dcWORD_SEARCH = Columns("WORD_SEARCH")
            m_dcBRAND = Columns("BRAND")
            m_dcIRN = Columns("IRN")
            m_dcWAREHOUSE_SUPPLIER = Columns("WAREHOUSE_SUPPLIER")
            m_dcLOYALTY_PTS_ACC = Columns("LOYALTY_PTS_ACC")
            m_dcLOYALTY_PTS_RED = Columns("LOYALTY_PTS_RED")
            m_dcSERVICE_CLAIM = Columns("SERVICE_CLAIM")
            ' DT_LASTUPDATED is bound like the others. Its value comes only from what callers
            ' write, as AddPRODUCTRow shows.
            m_dcDT_LASTUPDATED = Columns("DT_LASTUPDATED")
            m_dcFreightByTruck = Columns("FreightByTruck")
            m_dcReplenishCode = Columns("ReplenishCode")
            m_dcOnlineComments = Columns("OnlineComments")
            m_dcWebBookingSeq = Columns("WebBookingSeq")
            m_dcLength_mm = Columns("Length_mm")
            m_dcSALETYPE_ID = Columns("SALETYPE_ID")
            m_dcREPCOSKU = Columns("REPCOSKU")
            m_dcASHDOWNSKU = Columns("ASHDOWNSKU")
            m_dcSERVER_ERROR = Columns("SERVER_ERROR")
            m_dcSYNC_TOKEN = Columns("SYNC_TOKEN")
            ' The last lookup binds SYNC_NEW_REC. A column added to the schema needs a field, an
            ' accessor, a lookup here, and a value at the matching position in AddPRODUCTRow.
            m_dcSYNC_NEW_REC = Columns("SYNC_NEW_REC")
        End Sub

    End Class

End Class
