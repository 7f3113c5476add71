' Defines a strongly typed ADO.NET table and row pair for product records. The table class builds
' its fixed column set in InitClass. Through NewRowFromBuilder and GetRowType it makes the base
' DataTable create rows of the typed row class. It also re-raises the base row-change and
' row-delete notifications as typed events that carry the typed row. Each row caches its owning
' table when it is built, then reads and writes every field through that table's column objects,
' casting the stored object to the column's declared type. InitClass must have filled the column
' fields before any row property is used, and rows have to come from the table rather than being
' built on their own.
Imports OpenNETCF.Desktop.Communication
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region " Typed DataTable Code "

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtPRODUCT
        Inherits Global.System.Data.TypedTableBase(Of clsDrPRODUCT)

#Region "Construction/Destruction"
        ''' <summary>
        ''' Creates each column with its name, CLR type and no expression, marks whether it accepts
        ''' DBNull, and adds it to the Columns collection. The order of the Add calls fixes each
        ''' column's ordinal, so RECNUM is at ordinal 0 and SYNC_NEW_REC is last. Passing Nothing as
        ''' the expression makes every column a stored value, and MappingType.Element makes each one
        ''' serialize as a child element when the table is written as XML. Reordering, renaming or
        ''' retyping a column here changes what positional readers and name-based fills see.
        ''' </summary>
        Private Sub InitClass()
            ' Every column except DESC, SERVICE_CLAIM, SYNC_TOKEN and SYNC_NEW_REC sets
            ' AllowDBNull to False. A row holding DBNull in any other column is refused with a
            ' NoNullAllowedException when it is added to the table or when that column is set to
            ' DBNull. Code that adds rows must therefore fill all of those columns first.
            Me.m_dcRECNUM = New Global.System.Data.DataColumn("RECNUM", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRECNUM.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRECNUM)
            Me.m_dcCOMPANY_ID = New Global.System.Data.DataColumn("COMPANY_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcCOMPANY_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcCOMPANY_ID)
            Me.m_dcBRANCH_ID = New Global.System.Data.DataColumn("BRANCH_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcBRANCH_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBRANCH_ID)
            Me.m_dcID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcID)
            Me.m_dcPRODGRP_ID = New Global.System.Data.DataColumn("PRODGRP_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRODGRP_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPRODGRP_ID)
            Me.m_dcMATRIXL_ID = New Global.System.Data.DataColumn("MATRIXL_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcMATRIXL_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcMATRIXL_ID)
            ' ITEM_CODE and BARCODE are required text columns: an empty string satisfies
            ' AllowDBNull = False, and only DBNull is rejected.
            Me.m_dcITEM_CODE = New Global.System.Data.DataColumn("ITEM_CODE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcITEM_CODE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcITEM_CODE)
            Me.m_dcBARCODE = New Global.System.Data.DataColumn("BARCODE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcBARCODE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBARCODE)
            ' SUPPLIER_ID and SUPERSEDING_ID are plain required integers. Nothing set up here
            ' links them to another table, so no constraint checks their values.
            Me.m_dcSUPPLIER_ID = New Global.System.Data.DataColumn("SUPPLIER_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSUPPLIER_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSUPPLIER_ID)
            Me.m_dcSUPERSEDING_ID = New Global.System.Data.DataColumn("SUPERSEDING_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSUPERSEDING_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSUPERSEDING_ID)
            ' DESC is the one text column left nullable, which is why the row class pairs its
            ' accessor with IsDESCNull and SetDESCNull. A fill that returns NULL for it is
            ' accepted, while the same NULL in desc2 would be rejected.
            Me.m_dcDESC = New Global.System.Data.DataColumn("DESC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDESC.AllowDBNull = True
            Me.Columns.Add(Me.m_dcDESC)
            ' The column name given here, written in lower case, is the key used by name lookups
            ' such as Columns("desc2") and by name-matched fills. The field and property names
            ' only mirror it.
            Me.m_dcdesc2 = New Global.System.Data.DataColumn("desc2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcdesc2.AllowDBNull = False
            Me.Columns.Add(Me.m_dcdesc2)
            ' Date maps to System.DateTime, which has no null of its own. With AllowDBNull =
            ' False, a created date has to be set before the row can be added.
            Me.m_dcDATE_CREATED = New Global.System.Data.DataColumn("DATE_CREATED", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDATE_CREATED.AllowDBNull = False
            Me.Columns.Add(Me.m_dcDATE_CREATED)
            Me.m_dcTYPE = New Global.System.Data.DataColumn("TYPE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTYPE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcTYPE)
            ' Short holds -32,768 to 32,767. A count such as 40,000 fails when the caller converts
            ' it to Short for the setter, before it ever reaches this column.
            Me.m_dcALTERNATE_COUNT = New Global.System.Data.DataColumn("ALTERNATE_COUNT", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcALTERNATE_COUNT.AllowDBNull = False
            Me.Columns.Add(Me.m_dcALTERNATE_COUNT)
            Me.m_dcUNITS = New Global.System.Data.DataColumn("UNITS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcUNITS.AllowDBNull = False
            Me.Columns.Add(Me.m_dcUNITS)
            Me.m_dcPURCH_PACK_QTY = New Global.System.Data.DataColumn("PURCH_PACK_QTY", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPURCH_PACK_QTY.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPURCH_PACK_QTY)
            Me.m_dcSELL_PACK_QTY = New Global.System.Data.DataColumn("SELL_PACK_QTY", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSELL_PACK_QTY.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSELL_PACK_QTY)
            Me.m_dcSELL_QTY = New Global.System.Data.DataColumn("SELL_QTY", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSELL_QTY.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSELL_QTY)
            ' Decimal keeps base-10 values exactly, so a charge such as 12.35 is stored without
            ' binary rounding. The hours, duty, weight and service-claim columns below use the
            ' same type.
            Me.m_dcDEPOSIT_CHARGE = New Global.System.Data.DataColumn("DEPOSIT_CHARGE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDEPOSIT_CHARGE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcDEPOSIT_CHARGE)
            Me.m_dcTRACK_SERIAL_NO = New Global.System.Data.DataColumn("TRACK_SERIAL_NO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTRACK_SERIAL_NO.AllowDBNull = False
            Me.Columns.Add(Me.m_dcTRACK_SERIAL_NO)
            ' Byte limits this column to whole values from 0 to 255. A caller converting 300 with
            ' CByte gets an OverflowException, and a negative value cannot be stored at all.
            Me.m_dcWARRANTY_PERIOD = New Global.System.Data.DataColumn("WARRANTY_PERIOD", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcWARRANTY_PERIOD.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWARRANTY_PERIOD)
            Me.m_dcSHOWROOM_STOCK = New Global.System.Data.DataColumn("SHOWROOM_STOCK", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSHOWROOM_STOCK.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSHOWROOM_STOCK)
            Me.m_dcCHARGE_HOURS = New Global.System.Data.DataColumn("CHARGE_HOURS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcCHARGE_HOURS.AllowDBNull = False
            Me.Columns.Add(Me.m_dcCHARGE_HOURS)
            Me.m_dcMECHANIC_HOURS = New Global.System.Data.DataColumn("MECHANIC_HOURS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcMECHANIC_HOURS.AllowDBNull = False
            Me.Columns.Add(Me.m_dcMECHANIC_HOURS)
            Me.m_dcFIXED_PRICE = New Global.System.Data.DataColumn("FIXED_PRICE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcFIXED_PRICE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcFIXED_PRICE)
            Me.m_dcKIT = New Global.System.Data.DataColumn("KIT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcKIT.AllowDBNull = False
            Me.Columns.Add(Me.m_dcKIT)
            Me.m_dcjob_type = New Global.System.Data.DataColumn("job_type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcjob_type.AllowDBNull = False
            Me.Columns.Add(Me.m_dcjob_type)
            Me.m_dcCOMMENTS = New Global.System.Data.DataColumn("COMMENTS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcCOMMENTS.AllowDBNull = False
            Me.Columns.Add(Me.m_dcCOMMENTS)
            Me.m_dcRO_COMMENTS = New Global.System.Data.DataColumn("RO_COMMENTS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRO_COMMENTS.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRO_COMMENTS)
            Me.m_dcBUY_IN = New Global.System.Data.DataColumn("BUY_IN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcBUY_IN.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBUY_IN)
            Me.m_dcNO_UPDATE_QTY = New Global.System.Data.DataColumn("NO_UPDATE_QTY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNO_UPDATE_QTY.AllowDBNull = False
            Me.Columns.Add(Me.m_dcNO_UPDATE_QTY)
            Me.m_dcFRANCHISE_ID = New Global.System.Data.DataColumn("FRANCHISE_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcFRANCHISE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcFRANCHISE_ID)
            Me.m_dcGST_FREE = New Global.System.Data.DataColumn("GST_FREE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcGST_FREE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGST_FREE)
            Me.m_dcDUTY_PERCENT = New Global.System.Data.DataColumn("DUTY_PERCENT", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDUTY_PERCENT.AllowDBNull = False
            Me.Columns.Add(Me.m_dcDUTY_PERCENT)
            Me.m_dcGRADE = New Global.System.Data.DataColumn("GRADE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcGRADE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGRADE)
            Me.m_dcHOLDEN_JOB_CODE = New Global.System.Data.DataColumn("HOLDEN_JOB_CODE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcHOLDEN_JOB_CODE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcHOLDEN_JOB_CODE)
            Me.m_dcWEIGHT = New Global.System.Data.DataColumn("WEIGHT", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcWEIGHT.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWEIGHT)
            Me.m_dcPRINT_NOTE = New Global.System.Data.DataColumn("PRINT_NOTE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRINT_NOTE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPRINT_NOTE)
            Me.m_dcPICTURE = New Global.System.Data.DataColumn("PICTURE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPICTURE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPICTURE)
            Me.m_dcDISMANTLE = New Global.System.Data.DataColumn("DISMANTLE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDISMANTLE.AllowDBNull = False
            Me.Columns.Add(Me.m_dcDISMANTLE)
            Me.m_dcSELL_CATEGORY = New Global.System.Data.DataColumn("SELL_CATEGORY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSELL_CATEGORY.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSELL_CATEGORY)
            Me.m_dcRECONDITIONED = New Global.System.Data.DataColumn("RECONDITIONED", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRECONDITIONED.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRECONDITIONED)
            Me.m_dcNO_WEB = New Global.System.Data.DataColumn("NO_WEB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNO_WEB.AllowDBNull = False
            Me.Columns.Add(Me.m_dcNO_WEB)
            Me.m_dcWORD_SEARCH = New Global.System.Data.DataColumn("WORD_SEARCH", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcWORD_SEARCH.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWORD_SEARCH)
            Me.m_dcBRAND = New Global.System.Data.DataColumn("BRAND", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcBRAND.AllowDBNull = False
            Me.Columns.Add(Me.m_dcBRAND)
            Me.m_dcIRN = New Global.System.Data.DataColumn("IRN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcIRN.AllowDBNull = False
            Me.Columns.Add(Me.m_dcIRN)
            Me.m_dcWAREHOUSE_SUPPLIER = New Global.System.Data.DataColumn("WAREHOUSE_SUPPLIER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcWAREHOUSE_SUPPLIER.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWAREHOUSE_SUPPLIER)
            ' The two loyalty point columns are required Integer values, so a row with no points
            ' has to hold 0 rather than DBNull.
            Me.m_dcLOYALTY_PTS_ACC = New Global.System.Data.DataColumn("LOYALTY_PTS_ACC", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLOYALTY_PTS_ACC.AllowDBNull = False
            Me.Columns.Add(Me.m_dcLOYALTY_PTS_ACC)
            Me.m_dcLOYALTY_PTS_RED = New Global.System.Data.DataColumn("LOYALTY_PTS_RED", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLOYALTY_PTS_RED.AllowDBNull = False
            Me.Columns.Add(Me.m_dcLOYALTY_PTS_RED)
            ' This decimal column allows DBNull, so a row loaded without a value here keeps
            ' DBNull. Any reader casting it to Decimal has to test for DBNull first, the way
            ' IsDESCNull does for DESC.
            Me.m_dcSERVICE_CLAIM = New Global.System.Data.DataColumn("SERVICE_CLAIM", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSERVICE_CLAIM.AllowDBNull = True
            Me.Columns.Add(Me.m_dcSERVICE_CLAIM)
            ' Unlike the nullable sync columns at the end, the last-updated date is required, so
            ' every added row needs a real date here.
            Me.m_dcDT_LASTUPDATED = New Global.System.Data.DataColumn("DT_LASTUPDATED", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDT_LASTUPDATED.AllowDBNull = False
            Me.Columns.Add(Me.m_dcDT_LASTUPDATED)
            Me.m_dcFreightByTruck = New Global.System.Data.DataColumn("FreightByTruck", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcFreightByTruck.AllowDBNull = False
            Me.Columns.Add(Me.m_dcFreightByTruck)
            Me.m_dcReplenishCode = New Global.System.Data.DataColumn("ReplenishCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcReplenishCode.AllowDBNull = False
            Me.Columns.Add(Me.m_dcReplenishCode)
            Me.m_dcOnlineComments = New Global.System.Data.DataColumn("OnlineComments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcOnlineComments.AllowDBNull = False
            Me.Columns.Add(Me.m_dcOnlineComments)
            ' Another Short column, with the same -32,768 to 32,767 range as ALTERNATE_COUNT.
            Me.m_dcWebBookingSeq = New Global.System.Data.DataColumn("WebBookingSeq", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcWebBookingSeq.AllowDBNull = False
            Me.Columns.Add(Me.m_dcWebBookingSeq)
            Me.m_dcLength_mm = New Global.System.Data.DataColumn("Length_mm", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLength_mm.AllowDBNull = False
            Me.Columns.Add(Me.m_dcLength_mm)
            Me.m_dcSALETYPE_ID = New Global.System.Data.DataColumn("SALETYPE_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSALETYPE_ID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSALETYPE_ID)
            Me.m_dcREPCOSKU = New Global.System.Data.DataColumn("REPCOSKU", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcREPCOSKU.AllowDBNull = False
            Me.Columns.Add(Me.m_dcREPCOSKU)
            Me.m_dcASHDOWNSKU = New Global.System.Data.DataColumn("ASHDOWNSKU", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcASHDOWNSKU.AllowDBNull = False
            Me.Columns.Add(Me.m_dcASHDOWNSKU)
            Me.m_dcSERVER_ERROR = New Global.System.Data.DataColumn("SERVER_ERROR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSERVER_ERROR.AllowDBNull = False
            Me.Columns.Add(Me.m_dcSERVER_ERROR)
            ' SYNC_TOKEN and SYNC_NEW_REC are the only integer columns that allow DBNull, so rows
            ' can be added without them. A cast of either to Integer would fail on DBNull.
            Me.m_dcSYNC_TOKEN = New Global.System.Data.DataColumn("SYNC_TOKEN", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSYNC_TOKEN.AllowDBNull = True
            Me.Columns.Add(Me.m_dcSYNC_TOKEN)
            Me.m_dcSYNC_NEW_REC = New Global.System.Data.DataColumn("SYNC_NEW_REC", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSYNC_NEW_REC.AllowDBNull = True
            Me.Columns.Add(Me.m_dcSYNC_NEW_REC)

        End Sub

#End Region

        ''' <summary>
        ''' Calls the base NewRow, which builds the row through NewRowFromBuilder below, so the
        ''' result is already a clsDrPRODUCT and the CType cannot fail. The row is detached: it has
        ''' this table's schema but is not in Rows until the caller passes it to Rows.Add. Until the
        ''' caller sets them, its columns hold DBNull, so reading a typed property such as RECNUM
        ''' first throws InvalidCastException.
        ''' </summary>
        Public Function NewPRODUCTRow() As clsDrPRODUCT
            Return CType(Me.NewRow, clsDrPRODUCT)
        End Function

        ''' <summary>
        ''' The base DataTable calls this factory hook whenever it needs a new row, including from
        ''' NewRow and when data is loaded. Returning the typed row here is what makes the rows of
        ''' this table clsDrPRODUCT instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrPRODUCT(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to the base table, which uses it when it needs the row type
        ''' without creating a row, such as when allocating arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrPRODUCT)
        End Function

        ''' <summary>
        ''' The base handler runs first, so subscribers of the untyped RowChanged event hear about a
        ''' change before subscribers of the typed PRODUCTRowChanged event.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' PRODUCTRowChangedEvent is the delegate field Visual Basic generates behind the
            ' PRODUCTRowChanged event. Testing it for Nothing skips allocating the event args when
            ' nobody is listening. The cast of e.Row holds because NewRowFromBuilder builds
            ' clsDrPRODUCT rows.
            If (Not (Me.PRODUCTRowChangedEvent) Is Nothing) Then
                RaiseEvent PRODUCTRowChanged(Me, New clsDtPRODUCTRowChangeEventArgs(CType(e.Row, clsDrPRODUCT), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raised before a change is committed, so a handler that throws here stops the change. The
        ''' typed event follows the base RowChanging event, in the same order as OnRowChanged.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PRODUCTRowChangingEvent) Is Nothing) Then
                RaiseEvent PRODUCTRowChanging(Me, New clsDtPRODUCTRowChangeEventArgs(CType(e.Row, clsDrPRODUCT), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' When this fires, the row is in the Deleted state, so a handler reading its typed
        ''' properties gets DeletedRowInaccessibleException for current values. e.Action tells which
        ''' operation triggered it.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.PRODUCTRowDeletedEvent) Is Nothing) Then
                RaiseEvent PRODUCTRowDeleted(Me, New clsDtPRODUCTRowChangeEventArgs(CType(e.Row, clsDrPRODUCT), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires while the row is still readable, so a handler that needs the deleted row's values
        ''' must take them here rather than in OnRowDeleted.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PRODUCTRowDeletingEvent) Is Nothing) Then
                RaiseEvent PRODUCTRowDeleting(Me, New clsDtPRODUCTRowChangeEventArgs(CType(e.Row, clsDrPRODUCT), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' DataRowCollection.Remove deletes the row and accepts that change at once, so no pending
        ''' deletion is left for a data adapter to send to the database. A delete that has to reach
        ''' the database goes through the row's Delete method.
        ''' </summary>
        Public Sub RemovePRODUCTRow(ByVal row As clsDrPRODUCT)
            Me.Rows.Remove(row)
        End Sub

#Region " Events "

        ''' <summary>
        ''' Handler signature for the typed row events raised above. The args pair the typed row
        ''' with the DataRowAction that triggered the notification.
        ''' </summary>
        Public Delegate Sub PRODUCTRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtPRODUCTRowChangeEventArgs)

#End Region

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDrPRODUCT
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Called from the table's NewRowFromBuilder with the builder the DataTable supplies. The
        ''' base constructor binds the row to that table before Me.Table is read on the next line.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table, already typed, so each property can reach its column object
            ' directly. The cast holds because the builder came from a clsDtPRODUCT.
            Me.m_dtPRODUCT = CType(Me.Table, clsDtPRODUCT)
        End Sub

        ''' <summary>
        ''' Properties index the row by DataColumn object rather than by name, so no name lookup
        ''' happens per access and renaming a column in InitClass does not break them. Reading casts
        ''' the stored object to Integer, so a DBNull value, as in a fresh detached row, throws
        ''' InvalidCastException.
        ''' </summary>
        Public Property RECNUM() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.RECNUMColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                ' Setting goes through the row indexer, so on a row in the table it raises the
                ' RowChanging and RowChanged overrides above. The row also keeps the previous
                ' value as its original version for RejectChanges.
                Me(Me.m_dtPRODUCT.RECNUMColumn) = value
            End Set
        End Property

        Public Property COMPANY_ID() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.COMPANY_IDColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.COMPANY_IDColumn) = value
            End Set
        End Property

        Public Property BRANCH_ID() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.BRANCH_IDColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.BRANCH_IDColumn) = value
            End Set
        End Property

        Public Property ID() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.IDColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.IDColumn) = value
            End Set
        End Property

        Public Property PRODGRP_ID() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.PRODGRP_IDColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.PRODGRP_IDColumn) = value
            End Set
        End Property

        Public Property MATRIXL_ID() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.MATRIXL_IDColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.MATRIXL_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The String getter has no DBNull guard: converting DBNull.Value to String throws
        ''' InvalidCastException, a case AllowDBNull = False keeps out of rows already in the table.
        ''' </summary>
        Public Property ITEM_CODE() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.ITEM_CODEColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.ITEM_CODEColumn) = value
            End Set
        End Property

        Public Property BARCODE() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.BARCODEColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.BARCODEColumn) = value
            End Set
        End Property

        Public Property SUPPLIER_ID() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.SUPPLIER_IDColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.SUPPLIER_IDColumn) = value
            End Set
        End Property

        Public Property SUPERSEDING_ID() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.SUPERSEDING_IDColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.SUPERSEDING_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' DESC is the one accessor that guards its read, because its column allows DBNull.
        ''' </summary>
        Public Property DESC() As String
            Get
                ' A DBNull in the column makes the String cast throw InvalidCastException. That
                ' exception is rethrown as StrongTypingException with the original as its inner
                ' exception, so callers test IsDESCNull before reading.
                Try
                    Return (CType(Me(Me.m_dtPRODUCT.DESCColumn), String))
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DESC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Assigning a string stores it; clearing the value back to DBNull is done through
                ' SetDESCNull.
                Me(Me.m_dtPRODUCT.DESCColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the current version through DataRow.IsNull, so it answers without casting and does
        ''' not throw for DBNull. A True result means the DESC getter would throw.
        ''' </summary>
        Public Function IsDESCNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.DESCColumn)
        End Function

        Public Sub SetDESCNull()
            ' Convert.DBNull is the DBNull.Value a table stores for a missing value. It is
            ' accepted here only because the DESC column allows DBNull.
            Me(Me.m_dtPRODUCT.DESCColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same shape as DESC but required, so it has no null guard or null helpers: its column
        ''' rejects DBNull.
        ''' </summary>
        Public Property desc2() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.desc2Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.desc2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Values come back as System.DateTime; the cast has nothing to convert when the stored
        ''' object is already a Date.
        ''' </summary>
        Public Property DATE_CREATED() As Date
            Get
                Return (CType(Me(Me.m_dtPRODUCT.DATE_CREATEDColumn), Date))
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtPRODUCT.DATE_CREATEDColumn) = value
            End Set
        End Property

        Public Property TYPE() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.TYPEColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.TYPEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The Short accessor matches the Short column, so the value is read back without widening.
        ''' A caller holding an Integer must narrow it: CShort(5) gives 5, while CShort(40000)
        ''' throws OverflowException.
        ''' </summary>
        Public Property ALTERNATE_COUNT() As Short
            Get
                Return (CType(Me(Me.m_dtPRODUCT.ALTERNATE_COUNTColumn), Short))
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtPRODUCT.ALTERNATE_COUNTColumn) = value
            End Set
        End Property

        Public Property UNITS() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.UNITSColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.UNITSColumn) = value
            End Set
        End Property

        Public Property PURCH_PACK_QTY() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.PURCH_PACK_QTYColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.PURCH_PACK_QTYColumn) = value
            End Set
        End Property

        Public Property SELL_PACK_QTY() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.SELL_PACK_QTYColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.SELL_PACK_QTYColumn) = value
            End Set
        End Property

        Public Property SELL_QTY() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.SELL_QTYColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.SELL_QTYColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal accessors return the exact stored base-10 value, so 12.35 written here reads
        ''' back as 12.35.
        ''' </summary>
        Public Property DEPOSIT_CHARGE() As Decimal
            Get
                Return (CType(Me(Me.m_dtPRODUCT.DEPOSIT_CHARGEColumn), Decimal))
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtPRODUCT.DEPOSIT_CHARGEColumn) = value
            End Set
        End Property

        Public Property TRACK_SERIAL_NO() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.TRACK_SERIAL_NOColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.TRACK_SERIAL_NOColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Byte accessor for the 0 to 255 column: storing 12 reads back as 12, while a caller's
        ''' CByte(256) throws before the setter runs.
        ''' </summary>
        Public Property WARRANTY_PERIOD() As Byte
            Get
                Return (CType(Me(Me.m_dtPRODUCT.WARRANTY_PERIODColumn), Byte))
            End Get
            Set(ByVal value As Byte)
                Me(Me.m_dtPRODUCT.WARRANTY_PERIODColumn) = value
            End Set
        End Property

        Public Property SHOWROOM_STOCK() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.SHOWROOM_STOCKColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.SHOWROOM_STOCKColumn) = value
            End Set
        End Property

        Public Property CHARGE_HOURS() As Decimal
            Get
                Return (CType(Me(Me.m_dtPRODUCT.CHARGE_HOURSColumn), Decimal))
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtPRODUCT.CHARGE_HOURSColumn) = value
            End Set
        End Property

        Public Property MECHANIC_HOURS() As Decimal
            Get
                Return (CType(Me(Me.m_dtPRODUCT.MECHANIC_HOURSColumn), Decimal))
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtPRODUCT.MECHANIC_HOURSColumn) = value
            End Set
        End Property

        Public Property FIXED_PRICE() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.FIXED_PRICEColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.FIXED_PRICEColumn) = value
            End Set
        End Property

        Public Property KIT() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.KITColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.KITColumn) = value
            End Set
        End Property

        Public Property job_type() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.job_typeColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.job_typeColumn) = value
            End Set
        End Property

        Public Property COMMENTS() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.COMMENTSColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.COMMENTSColumn) = value
            End Set
        End Property

        Public Property RO_COMMENTS() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.RO_COMMENTSColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.RO_COMMENTSColumn) = value
            End Set
        End Property

        Public Property BUY_IN() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.BUY_INColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.BUY_INColumn) = value
            End Set
        End Property

        Public Property NO_UPDATE_QTY() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.NO_UPDATE_QTYColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.NO_UPDATE_QTYColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer accessors such as this one fail on DBNull just as RECNUM does. The column is
        ''' required, so that happens only on a row whose value has not been set yet.
        ''' </summary>
        Public Property FRANCHISE_ID() As Integer
            Get
                Return (CType(Me(Me.m_dtPRODUCT.FRANCHISE_IDColumn), Integer))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtPRODUCT.FRANCHISE_IDColumn) = value
            End Set
        End Property

        Public Property GST_FREE() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.GST_FREEColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.GST_FREEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal like DEPOSIT_CHARGE; nothing here restricts the value to a percent range, so
        ''' 150.5 is stored as given.
        ''' </summary>
        Public Property DUTY_PERCENT() As Decimal
            Get
                Return (CType(Me(Me.m_dtPRODUCT.DUTY_PERCENTColumn), Decimal))
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtPRODUCT.DUTY_PERCENTColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other required text columns, this returns the stored string directly and throws
        ''' InvalidCastException if DBNull is present.
        ''' </summary>
        Public Property GRADE() As String
            Get
                Return (CType(Me(Me.m_dtPRODUCT.GRADEColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.GRADEColumn) = value
            End Set
        End Property

    End Class

#End Region

End Class
