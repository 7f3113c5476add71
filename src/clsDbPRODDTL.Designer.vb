Partial Friend NotInheritable Class clsDbPRODDTL
    Inherits Global.System.Data.DataSet

    Partial Friend Class clsDtPRODDTL
        Inherits Global.System.Data.TypedTableBase(Of clsDrPRODDTL)

        Private m_dcLAST_COST As Global.System.Data.DataColumn

        Private m_dcCURRENT_COST As Global.System.Data.DataColumn

        Private m_dcDONT_REORDER As Global.System.Data.DataColumn

        Private m_dcWEEKS_COVER As Global.System.Data.DataColumn

        Private m_dcMAXIMUM As Global.System.Data.DataColumn

        Private m_dcMINIMUM As Global.System.Data.DataColumn

        Private m_dcLAST_PRICE_UPD As Global.System.Data.DataColumn

        Private m_dcQTY_ON_HAND As Global.System.Data.DataColumn

        Private m_dcQTY_IN_KITS As Global.System.Data.DataColumn

        Private m_dcQTY_ON_ORDER As Global.System.Data.DataColumn

        Private m_dcQTY_RESERVED As Global.System.Data.DataColumn

        Private m_dcQTY_PRE_SOLD As Global.System.Data.DataColumn

        Private m_dcQTY_ON_LAYBY As Global.System.Data.DataColumn

        Private m_dcQTY_DEL_DOCKET As Global.System.Data.DataColumn

        Private m_dcQTY_STOCKTAKE As Global.System.Data.DataColumn

        Private m_dcSTAKE_COUNTED As Global.System.Data.DataColumn

        Private m_dcPRICE2 As Global.System.Data.DataColumn

        Private m_dcPRICE3 As Global.System.Data.DataColumn

        Private m_dcPRICE4 As Global.System.Data.DataColumn

        Private m_dcCOST2 As Global.System.Data.DataColumn

        Private m_dcCOST3 As Global.System.Data.DataColumn

        Private m_dcSTOCKORDERCOST As Global.System.Data.DataColumn

        Private m_dcQTY_RETURNED As Global.System.Data.DataColumn

        Private m_dcQTY_BACKORDER As Global.System.Data.DataColumn

        Private m_dcQTY_BO_PEND As Global.System.Data.DataColumn

        Private m_dcINACTIVE As Global.System.Data.DataColumn

        Private m_dcDT_LASTUPDATED As Global.System.Data.DataColumn

        Private m_dcLAST_COST_UPD As Global.System.Data.DataColumn

        Private m_dcPRICE5 As Global.System.Data.DataColumn

        Private m_dcPRICE6 As Global.System.Data.DataColumn

        Private m_dcPRICE7 As Global.System.Data.DataColumn

        Private m_dcSYNC_TOKEN As Global.System.Data.DataColumn

        Private m_dcSYNC_NEW_REC As Global.System.Data.DataColumn

        Public ReadOnly Property LAST_COSTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLAST_COST
            End Get
        End Property

        Public ReadOnly Property CURRENT_COSTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCURRENT_COST
            End Get
        End Property

        Public ReadOnly Property DONT_REORDERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDONT_REORDER
            End Get
        End Property

        Public ReadOnly Property WEEKS_COVERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcWEEKS_COVER
            End Get
        End Property

        Public ReadOnly Property MAXIMUMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMAXIMUM
            End Get
        End Property

        Public ReadOnly Property MINIMUMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMINIMUM
            End Get
        End Property

        Public ReadOnly Property LAST_PRICE_UPDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLAST_PRICE_UPD
            End Get
        End Property

        Public ReadOnly Property QTY_ON_HANDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_ON_HAND
            End Get
        End Property

        Public ReadOnly Property QTY_IN_KITSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_IN_KITS
            End Get
        End Property

        Public ReadOnly Property QTY_ON_ORDERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_ON_ORDER
            End Get
        End Property

        Public ReadOnly Property QTY_RESERVEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_RESERVED
            End Get
        End Property

        Public ReadOnly Property QTY_PRE_SOLDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_PRE_SOLD
            End Get
        End Property

        Public ReadOnly Property QTY_ON_LAYBYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_ON_LAYBY
            End Get
        End Property

        Public ReadOnly Property QTY_DEL_DOCKETColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_DEL_DOCKET
            End Get
        End Property

        Public ReadOnly Property QTY_STOCKTAKEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_STOCKTAKE
            End Get
        End Property

        Public ReadOnly Property STAKE_COUNTEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSTAKE_COUNTED
            End Get
        End Property

        Public ReadOnly Property PRICE2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRICE2
            End Get
        End Property

        Public ReadOnly Property PRICE3Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRICE3
            End Get
        End Property

        Public ReadOnly Property PRICE4Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRICE4
            End Get
        End Property

        Public ReadOnly Property COST2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCOST2
            End Get
        End Property

        Public ReadOnly Property COST3Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCOST3
            End Get
        End Property

        Public ReadOnly Property STOCKORDERCOSTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSTOCKORDERCOST
            End Get
        End Property

        Public ReadOnly Property QTY_RETURNEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_RETURNED
            End Get
        End Property

        Public ReadOnly Property QTY_BACKORDERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_BACKORDER
            End Get
        End Property

        Public ReadOnly Property QTY_BO_PENDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQTY_BO_PEND
            End Get
        End Property

        Public ReadOnly Property INACTIVEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcINACTIVE
            End Get
        End Property

        Public ReadOnly Property DT_LASTUPDATEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDT_LASTUPDATED
            End Get
        End Property

        Public ReadOnly Property LAST_COST_UPDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLAST_COST_UPD
            End Get
        End Property

        Public ReadOnly Property PRICE5Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRICE5
            End Get
        End Property

        Public ReadOnly Property PRICE6Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRICE6
            End Get
        End Property

        Public ReadOnly Property PRICE7Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPRICE7
            End Get
        End Property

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

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrPRODDTL
            Get
                Return CType(Me.Rows(index), clsDrPRODDTL)
            End Get
        End Property

        Public Event PRODDTLRowChanging As PRODDTLRowChangeEventHandler

        Public Event PRODDTLRowChanged As PRODDTLRowChangeEventHandler

        Public Event PRODDTLRowDeleting As PRODDTLRowChangeEventHandler

        Public Event PRODDTLRowDeleted As PRODDTLRowChangeEventHandler

        Public Overloads Sub AddPRODDTLRow(ByVal row As clsDrPRODDTL)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddPRODDTLRow(ByVal RECNUM As Integer, ByVal COMPANY_ID As Integer, ByVal BRANCH_ID As Integer, ByVal ID As Integer, ByVal PRODUCT_ID As Integer, ByVal ITEM_CODE As String, ByVal LOCATION1 As String, ByVal LOCATION2 As String, ByVal RETAIL_PRICE As Decimal, ByVal AVERAGE_COST As Decimal, ByVal LAST_COST As Decimal, ByVal CURRENT_COST As Decimal, ByVal DONT_REORDER As String, ByVal WEEKS_COVER As Byte, ByVal MAXIMUM As Integer, ByVal MINIMUM As Integer, ByVal LAST_PRICE_UPD As Date, ByVal QTY_ON_HAND As Decimal, ByVal QTY_IN_KITS As Decimal, ByVal QTY_ON_ORDER As Decimal, ByVal QTY_RESERVED As Decimal, ByVal QTY_PRE_SOLD As Decimal, ByVal QTY_ON_LAYBY As Decimal, ByVal QTY_DEL_DOCKET As Decimal, ByVal QTY_STOCKTAKE As Decimal, ByVal STAKE_COUNTED As String, ByVal PRICE2 As Decimal, ByVal PRICE3 As Decimal, ByVal PRICE4 As Decimal, ByVal COST2 As Decimal, ByVal COST3 As Decimal, ByVal STOCKORDERCOST As Decimal, ByVal QTY_RETURNED As Decimal, ByVal QTY_BACKORDER As Decimal, ByVal QTY_BO_PEND As Decimal, ByVal INACTIVE As String, ByVal DT_LASTUPDATED As Date, ByVal LAST_COST_UPD As Date, ByVal PRICE5 As Decimal, ByVal PRICE6 As Decimal, ByVal PRICE7 As Decimal, ByVal SYNC_TOKEN As Integer, ByVal SYNC_NEW_REC As Integer) As clsDrPRODDTL
            Dim rowclsDrPRODDTL As clsDrPRODDTL = CType(Me.NewRow, clsDrPRODDTL)
            Dim columnValuesArray() As Object = New Object() {RECNUM, COMPANY_ID, BRANCH_ID, ID, PRODUCT_ID, ITEM_CODE, LOCATION1, LOCATION2, RETAIL_PRICE, AVERAGE_COST, LAST_COST, CURRENT_COST, DONT_REORDER, WEEKS_COVER, MAXIMUM, MINIMUM, LAST_PRICE_UPD, QTY_ON_HAND, QTY_IN_KITS, QTY_ON_ORDER, QTY_RESERVED, QTY_PRE_SOLD, QTY_ON_LAYBY, QTY_DEL_DOCKET, QTY_STOCKTAKE, STAKE_COUNTED, PRICE2, PRICE3, PRICE4, COST2, COST3, STOCKORDERCOST, QTY_RETURNED, QTY_BACKORDER, QTY_BO_PEND, INACTIVE, DT_LASTUPDATED, LAST_COST_UPD, PRICE5, PRICE6, PRICE7, SYNC_TOKEN, SYNC_NEW_REC}
            rowclsDrPRODDTL.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDrPRODDTL)
            Return rowclsDrPRODDTL
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtPRODDTL = CType(MyBase.Clone, clsDtPRODDTL)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtPRODDTL
        End Function

        Friend Sub InitVars()
            Me.m_dcRECNUM = MyBase.Columns("RECNUM")
            Me.m_dcCOMPANY_ID = MyBase.Columns("COMPANY_ID")
            Me.m_dcBRANCH_ID = MyBase.Columns("BRANCH_ID")
            Me.m_dcID = MyBase.Columns("ID")
            Me.m_dcPRODUCT_ID = MyBase.Columns("PRODUCT_ID")
            Me.m_dcITEM_CODE = MyBase.Columns("ITEM_CODE")
            Me.m_dcLOCATION1 = MyBase.Columns("LOCATION1")
            Me.m_dcLOCATION2 = MyBase.Columns("LOCATION2")
            Me.m_dcRETAIL_PRICE = MyBase.Columns("RETAIL_PRICE")
            Me.m_dcAVERAGE_COST = MyBase.Columns("AVERAGE_COST")
            Me.m_dcLAST_COST = MyBase.Columns("LAST_COST")
            Me.m_dcCURRENT_COST = MyBase.Columns("CURRENT_COST")
            Me.m_dcDONT_REORDER = MyBase.Columns("DONT_REORDER")
            Me.m_dcWEEKS_COVER = MyBase.Columns("WEEKS_COVER")
            Me.m_dcMAXIMUM = MyBase.Columns("MAXIMUM")
            Me.m_dcMINIMUM = MyBase.Columns("MINIMUM")
            Me.m_dcLAST_PRICE_UPD = MyBase.Columns("LAST_PRICE_UPD")
            Me.m_dcQTY_ON_HAND = MyBase.Columns("QTY_ON_HAND")
            Me.m_dcQTY_IN_KITS = MyBase.Columns("QTY_IN_KITS")
            Me.m_dcQTY_ON_ORDER = MyBase.Columns("QTY_ON_ORDER")
            Me.m_dcQTY_RESERVED = MyBase.Columns("QTY_RESERVED")
            Me.m_dcQTY_PRE_SOLD = MyBase.Columns("QTY_PRE_SOLD")
            Me.m_dcQTY_ON_LAYBY = MyBase.Columns("QTY_ON_LAYBY")
            Me.m_dcQTY_DEL_DOCKET = MyBase.Columns("QTY_DEL_DOCKET")
            Me.m_dcQTY_STOCKTAKE = MyBase.Columns("QTY_STOCKTAKE")
            Me.m_dcSTAKE_COUNTED = MyBase.Columns("STAKE_COUNTED")
            Me.m_dcPRICE2 = MyBase.Columns("PRICE2")
            Me.m_dcPRICE3 = MyBase.Columns("PRICE3")
            Me.m_dcPRICE4 = MyBase.Columns("PRICE4")
            Me.m_dcCOST2 = MyBase.Columns("COST2")
            Me.m_dcCOST3 = MyBase.Columns("COST3")
            Me.m_dcSTOCKORDERCOST = MyBase.Columns("STOCKORDERCOST")
            Me.m_dcQTY_RETURNED = MyBase.Columns("QTY_RETURNED")
            Me.m_dcQTY_BACKORDER = MyBase.Columns("QTY_BACKORDER")
            Me.m_dcQTY_BO_PEND = MyBase.Columns("QTY_BO_PEND")
            Me.m_dcINACTIVE = MyBase.Columns("INACTIVE")
            Me.m_dcDT_LASTUPDATED = MyBase.Columns("DT_LASTUPDATED")
            Me.m_dcLAST_COST_UPD = MyBase.Columns("LAST_COST_UPD")
            Me.m_dcPRICE5 = MyBase.Columns("PRICE5")
            Me.m_dcPRICE6 = MyBase.Columns("PRICE6")
            Me.m_dcPRICE7 = MyBase.Columns("PRICE7")
            Me.m_dcSYNC_TOKEN = MyBase.Columns("SYNC_TOKEN")
            Me.m_dcSYNC_NEW_REC = MyBase.Columns("SYNC_NEW_REC")
        End Sub

        Private Sub InitClass()
            Me.m_dcRECNUM = New Global.System.Data.DataColumn("RECNUM", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRECNUM.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRECNUM)
            Me.m_dcCOMPANY_ID = New Global.System.Data.DataColumn("COMPANY_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcCOMPANY_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCOMPANY_ID)
            Me.m_dcBRANCH_ID = New Global.System.Data.DataColumn("BRANCH_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcBRANCH_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcBRANCH_ID)
            Me.m_dcID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcID)
            Me.m_dcPRODUCT_ID = New Global.System.Data.DataColumn("PRODUCT_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRODUCT_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRODUCT_ID)
            Me.m_dcITEM_CODE = New Global.System.Data.DataColumn("ITEM_CODE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcITEM_CODE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcITEM_CODE)
            Me.m_dcLOCATION1 = New Global.System.Data.DataColumn("LOCATION1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLOCATION1.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLOCATION1)
            Me.m_dcLOCATION2 = New Global.System.Data.DataColumn("LOCATION2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLOCATION2.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLOCATION2)
            Me.m_dcRETAIL_PRICE = New Global.System.Data.DataColumn("RETAIL_PRICE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRETAIL_PRICE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRETAIL_PRICE)
            Me.m_dcAVERAGE_COST = New Global.System.Data.DataColumn("AVERAGE_COST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcAVERAGE_COST.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcAVERAGE_COST)
            Me.m_dcLAST_COST = New Global.System.Data.DataColumn("LAST_COST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLAST_COST.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLAST_COST)
            Me.m_dcCURRENT_COST = New Global.System.Data.DataColumn("CURRENT_COST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcCURRENT_COST.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCURRENT_COST)
            Me.m_dcDONT_REORDER = New Global.System.Data.DataColumn("DONT_REORDER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDONT_REORDER.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDONT_REORDER)
            Me.m_dcWEEKS_COVER = New Global.System.Data.DataColumn("WEEKS_COVER", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcWEEKS_COVER.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcWEEKS_COVER)
            Me.m_dcMAXIMUM = New Global.System.Data.DataColumn("MAXIMUM", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcMAXIMUM.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcMAXIMUM)
            Me.m_dcMINIMUM = New Global.System.Data.DataColumn("MINIMUM", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcMINIMUM.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcMINIMUM)
            Me.m_dcLAST_PRICE_UPD = New Global.System.Data.DataColumn("LAST_PRICE_UPD", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLAST_PRICE_UPD.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLAST_PRICE_UPD)
            Me.m_dcQTY_ON_HAND = New Global.System.Data.DataColumn("QTY_ON_HAND", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_ON_HAND.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_ON_HAND)
            Me.m_dcQTY_IN_KITS = New Global.System.Data.DataColumn("QTY_IN_KITS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_IN_KITS.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_IN_KITS)
            Me.m_dcQTY_ON_ORDER = New Global.System.Data.DataColumn("QTY_ON_ORDER", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_ON_ORDER.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_ON_ORDER)
            Me.m_dcQTY_RESERVED = New Global.System.Data.DataColumn("QTY_RESERVED", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_RESERVED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_RESERVED)
            Me.m_dcQTY_PRE_SOLD = New Global.System.Data.DataColumn("QTY_PRE_SOLD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_PRE_SOLD.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_PRE_SOLD)
            Me.m_dcQTY_ON_LAYBY = New Global.System.Data.DataColumn("QTY_ON_LAYBY", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_ON_LAYBY.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_ON_LAYBY)
            Me.m_dcQTY_DEL_DOCKET = New Global.System.Data.DataColumn("QTY_DEL_DOCKET", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_DEL_DOCKET.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_DEL_DOCKET)
            Me.m_dcQTY_STOCKTAKE = New Global.System.Data.DataColumn("QTY_STOCKTAKE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_STOCKTAKE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_STOCKTAKE)
            Me.m_dcSTAKE_COUNTED = New Global.System.Data.DataColumn("STAKE_COUNTED", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSTAKE_COUNTED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSTAKE_COUNTED)
            Me.m_dcPRICE2 = New Global.System.Data.DataColumn("PRICE2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRICE2.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRICE2)
            Me.m_dcPRICE3 = New Global.System.Data.DataColumn("PRICE3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRICE3.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRICE3)
            Me.m_dcPRICE4 = New Global.System.Data.DataColumn("PRICE4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRICE4.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRICE4)
            Me.m_dcCOST2 = New Global.System.Data.DataColumn("COST2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcCOST2.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCOST2)
            Me.m_dcCOST3 = New Global.System.Data.DataColumn("COST3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcCOST3.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCOST3)
            Me.m_dcSTOCKORDERCOST = New Global.System.Data.DataColumn("STOCKORDERCOST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSTOCKORDERCOST.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSTOCKORDERCOST)
            Me.m_dcQTY_RETURNED = New Global.System.Data.DataColumn("QTY_RETURNED", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_RETURNED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_RETURNED)
            Me.m_dcQTY_BACKORDER = New Global.System.Data.DataColumn("QTY_BACKORDER", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_BACKORDER.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_BACKORDER)
            Me.m_dcQTY_BO_PEND = New Global.System.Data.DataColumn("QTY_BO_PEND", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcQTY_BO_PEND.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_BO_PEND)
            Me.m_dcINACTIVE = New Global.System.Data.DataColumn("INACTIVE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcINACTIVE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcINACTIVE)
            Me.m_dcDT_LASTUPDATED = New Global.System.Data.DataColumn("DT_LASTUPDATED", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDT_LASTUPDATED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDT_LASTUPDATED)
            Me.m_dcLAST_COST_UPD = New Global.System.Data.DataColumn("LAST_COST_UPD", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLAST_COST_UPD.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLAST_COST_UPD)
            Me.m_dcPRICE5 = New Global.System.Data.DataColumn("PRICE5", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRICE5.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRICE5)
            Me.m_dcPRICE6 = New Global.System.Data.DataColumn("PRICE6", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRICE6.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRICE6)
            Me.m_dcPRICE7 = New Global.System.Data.DataColumn("PRICE7", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPRICE7.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRICE7)
            Me.m_dcSYNC_TOKEN = New Global.System.Data.DataColumn("SYNC_TOKEN", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSYNC_TOKEN.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcSYNC_TOKEN)
            Me.m_dcSYNC_NEW_REC = New Global.System.Data.DataColumn("SYNC_NEW_REC", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSYNC_NEW_REC.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcSYNC_NEW_REC)
        End Sub

        Public Function NewPRODDTLRow() As clsDrPRODDTL
            Return CType(Me.NewRow, clsDrPRODDTL)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrPRODDTL(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrPRODDTL)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.PRODDTLRowChangedEvent) Is Nothing) Then
                RaiseEvent PRODDTLRowChanged(Me, New clsDtPRODDTLRowChangeEventArgs(CType(e.Row, clsDrPRODDTL), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PRODDTLRowChangingEvent) Is Nothing) Then
                RaiseEvent PRODDTLRowChanging(Me, New clsDtPRODDTLRowChangeEventArgs(CType(e.Row, clsDrPRODDTL), e.Action))
            End If
        End Sub

    End Class

End Class
