' Wraps each column of a DataRow in a strongly typed property and pairs a row with a DataRowAction
' for row-change notifications. Every property of the nested row class looks up its DataColumn
' through m_dtTRANSL on each access. On read it casts the boxed field value to the property's
' type; on write it stores the value back through the DataRow indexer, so it works directly on the
' row's current values and keeps no copy of its own. Only SYNC_TOKEN and SYNC_NEW_REC have null
' handling: an Is...Null check, a Set...Null method and a getter that turns a failed cast into a
' StrongTypingException. In every other column a DBNull surfaces as the cast's own
' InvalidCastException, while the event-args class simply hands back the row and action it was
' built with.
Partial Friend NotInheritable Class clsDbTRANSL

#Region " Typed DataRow "

    Partial Friend Class clsDrTRANSL
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Like every property below, this one reads and writes the field through the DataRow
        ''' default indexer, keyed by the DataColumn object taken from m_dtTRANSL rather than by a
        ''' column name.
        ''' </summary>
        Public Property QTY_PRE_SOLD() As Decimal
            Get
                ' CType from Object follows Visual Basic conversion rules, so a boxed Decimal
                ' comes back unchanged. A DBNull in this column throws InvalidCastException, so
                ' use IsNull on the row first if the field may be empty.
                Return CType(Me(Me.m_dtTRANSL.QTY_PRE_SOLDColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                ' Writing through the indexer changes the row's current version: an Unchanged row
                ' attached to a table becomes Modified, and the table's ColumnChanging and
                ' ColumnChanged events fire around the store.
                Me(Me.m_dtTRANSL.QTY_PRE_SOLDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A value set here is read back from the same column object, so setting 4 and then reading
        ''' gives 4 as long as the column's type holds the value without change.
        ''' </summary>
        Public Property QTY_LAYBY() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.QTY_LAYBYColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.QTY_LAYBYColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads go to the current row version; after edits and before AcceptChanges, the earlier
        ''' value is reachable only through the indexer with DataRowVersion.Original, not through
        ''' this property.
        ''' </summary>
        Public Property QTY_BACK_ORDER() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.QTY_BACK_ORDERColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.QTY_BACK_ORDERColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reading this or any other property of a row whose RowState is Deleted throws
        ''' DeletedRowInaccessibleException, because the current version no longer exists.
        ''' </summary>
        Public Property QTY_ORDERED() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.QTY_ORDEREDColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.QTY_ORDEREDColumn) = value
            End Set
        End Property

        Public Property QTY_RECEIVED() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.QTY_RECEIVEDColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.QTY_RECEIVEDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The value comes back as Decimal, so figures such as 0.1 stay exact and totals built from
        ''' this column pick up no binary rounding error.
        ''' </summary>
        Public Property QTY_CREDITED() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.QTY_CREDITEDColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.QTY_CREDITEDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Fractions survive the round trip: 1.75 set here reads back as 1.75, provided the column
        ''' itself stores a decimal type.
        ''' </summary>
        Public Property HOURS_WORKED() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.HOURS_WORKEDColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.HOURS_WORKEDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The String is returned as stored, with no trimming or mapping, so callers must compare
        ''' it exactly; an empty string reads normally, while DBNull throws.
        ''' </summary>
        Public Property USE_PACK_QTY() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.USE_PACK_QTYColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.USE_PACK_QTYColumn) = value
            End Set
        End Property

        Public Property PACK_QTY() As Integer
            Get
                ' If the stored value is not already an Integer, CType converts it by Visual Basic
                ' rules: a Decimal 2.5 becomes 2 and 3.5 becomes 4 (round half to even), and a
                ' value outside the Integer range throws OverflowException.
                Return CType(Me(Me.m_dtTRANSL.PACK_QTYColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.PACK_QTYColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' There is no null sentinel here. A row that has never had this field set either returns
        ''' the column's default value or throws, if that default is DBNull.
        ''' </summary>
        Public Property ORDERL_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.ORDERL_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.ORDERL_IDColumn) = value
            End Set
        End Property

        Public Property PRE_SOLD_FLAG() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.PRE_SOLD_FLAGColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.PRE_SOLD_FLAGColumn) = value
            End Set
        End Property

        Public Property RRP() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.RRPColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.RRPColumn) = value
            End Set
        End Property

        Public Property UNIT_PRICE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.UNIT_PRICEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.UNIT_PRICEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' AMOUNT is stored on its own; nothing here computes or checks it against UNIT_PRICE or
        ''' the quantity columns, so keeping them consistent is up to the caller.
        ''' </summary>
        Public Property AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.AMOUNTColumn) = value
            End Set
        End Property

        Public Property UNIT_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.UNIT_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.UNIT_COSTColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' No tax is derived in this class; SALES_TAX, UNIT_TAX_COS and TAX_CLAIMABLE are each read
        ''' and written as separately stored values.
        ''' </summary>
        Public Property SALES_TAX() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.SALES_TAXColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.SALES_TAXColumn) = value
            End Set
        End Property

        Public Property UNIT_TAX_COS() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.UNIT_TAX_COSColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.UNIT_TAX_COSColumn) = value
            End Set
        End Property

        Public Property TAX_CLAIMABLE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.TAX_CLAIMABLEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.TAX_CLAIMABLEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' DEPOSIT is a String column and DEPOSIT_AMOUNT a Decimal one; setting either leaves the
        ''' other untouched.
        ''' </summary>
        Public Property DEPOSIT() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.DEPOSITColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.DEPOSITColumn) = value
            End Set
        End Property

        Public Property DEPOSIT_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.DEPOSIT_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.DEPOSIT_AMOUNTColumn) = value
            End Set
        End Property

        Public Property DEPOSIT_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.DEPOSIT_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.DEPOSIT_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Narrowed to Short on read: a stored 7 returns 7S, while a stored number outside -32768
        ''' to 32767 throws OverflowException instead of wrapping.
        ''' </summary>
        Public Property DEPOSIT_CR_TYPE() As Short
            Get
                Return CType(Me(Me.m_dtTRANSL.DEPOSIT_CR_TYPEColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSL.DEPOSIT_CR_TYPEColumn) = value
            End Set
        End Property

        Public Property ORIGINAL_INV() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.ORIGINAL_INVColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.ORIGINAL_INVColumn) = value
            End Set
        End Property

        Public Property SOURCE() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.SOURCEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.SOURCEColumn) = value
            End Set
        End Property

        Public Property TYPE() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.TYPEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.TYPEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Text is stored as given. If the column has a MaxLength, the DataRow indexer enforces it
        ''' on set by throwing rather than truncating.
        ''' </summary>
        Public Property NOTES() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.NOTESColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.NOTESColumn) = value
            End Set
        End Property

        Public Property RO_NOTES() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.RO_NOTESColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.RO_NOTESColumn) = value
            End Set
        End Property

        Public Property CR_INV_JOB_CARD() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.CR_INV_JOB_CARDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.CR_INV_JOB_CARDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Held as a stored column; no difference is calculated here from the tax or cost fields.
        ''' </summary>
        Public Property TAX_DIFFERENCE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.TAX_DIFFERENCEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.TAX_DIFFERENCEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Like TAX_DIFFERENCE, this is only read and written, never recomputed when other columns
        ''' change.
        ''' </summary>
        Public Property COST_DIFFERENCE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.COST_DIFFERENCEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.COST_DIFFERENCEColumn) = value
            End Set
        End Property

        Public Property TAX_ON_CRINV() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.TAX_ON_CRINVColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.TAX_ON_CRINVColumn) = value
            End Set
        End Property

        Public Property VEHICLES_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.VEHICLES_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.VEHICLES_IDColumn) = value
            End Set
        End Property

        Public Property COST_TYPE() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.COST_TYPEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.COST_TYPEColumn) = value
            End Set
        End Property

        Public Property KIT() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.KITColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.KITColumn) = value
            End Set
        End Property

        Public Property PROMO_REC() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.PROMO_RECColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.PROMO_RECColumn) = value
            End Set
        End Property

        Public Property SHIPPING_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.SHIPPING_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.SHIPPING_COSTColumn) = value
            End Set
        End Property

        Public Property DUTY() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.DUTYColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.DUTYColumn) = value
            End Set
        End Property

        Public Property FILLED() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.FILLEDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.FILLEDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same Short narrowing as DEPOSIT_CR_TYPE: a stored 2 reads back as 2S.
        ''' </summary>
        Public Property PUMP() As Short
            Get
                Return CType(Me(Me.m_dtTRANSL.PUMPColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSL.PUMPColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from UNIT_PRICE and Unit_Price_Orig; each of the three properties maps to its
        ''' own column and is set independently.
        ''' </summary>
        Public Property STOCKFILE_PRICE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.STOCKFILE_PRICEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.STOCKFILE_PRICEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Held as a String even where it looks numeric, so a value like "00123" keeps its leading
        ''' zeros and is compared as text.
        ''' </summary>
        Public Property CONTROL_NUMBER() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.CONTROL_NUMBERColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.CONTROL_NUMBERColumn) = value
            End Set
        End Property

        Public Property GST_TYPE() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.GST_TYPEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.GST_TYPEColumn) = value
            End Set
        End Property

        Public Property FOR_BRANCH() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.FOR_BRANCHColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.FOR_BRANCHColumn) = value
            End Set
        End Property

        Public Property WRECKTRH_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.WRECKTRH_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.WRECKTRH_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Visual Basic ignores case in identifiers, so callers may write this name in any casing
        ''' and still reach the same member.
        ''' </summary>
        Public Property WRECKTRl_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.WRECKTRl_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.WRECKTRl_IDColumn) = value
            End Set
        End Property

        Public Property BO_RECEIVE_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.BO_RECEIVE_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.BO_RECEIVE_IDColumn) = value
            End Set
        End Property

        Public Property SUBLET_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.SUBLET_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.SUBLET_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returned exactly as stored; any meaning given to particular text values is decided by
        ''' the callers, not here.
        ''' </summary>
        Public Property FORCE_GST() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.FORCE_GSTColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.FORCE_GSTColumn) = value
            End Set
        End Property

        Public Property RECON_REC() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.RECON_RECColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.RECON_RECColumn) = value
            End Set
        End Property

        Public Property POSITION() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.POSITIONColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.POSITIONColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Read and written independently of AMOUNT; no exchange rate is applied in this class.
        ''' </summary>
        Public Property FOREIGN_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.FOREIGN_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.FOREIGN_AMOUNTColumn) = value
            End Set
        End Property

        Public Property HOLDBACK_AMT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.HOLDBACK_AMTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.HOLDBACK_AMTColumn) = value
            End Set
        End Property

        Public Property CLAIM_AMT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.CLAIM_AMTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.CLAIM_AMTColumn) = value
            End Set
        End Property

        Public Property BONUS_AMT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.BONUS_AMTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.BONUS_AMTColumn) = value
            End Set
        End Property

        Public Property JOBCODE_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.JOBCODE_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.JOBCODE_IDColumn) = value
            End Set
        End Property

        Public Property ReconL_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.ReconL_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.ReconL_IDColumn) = value
            End Set
        End Property

        Public Property BackOrd_TransL() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.BackOrd_TransLColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.BackOrd_TransLColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' String storage keeps any letters or leading zeros in the value intact.
        ''' </summary>
        Public Property SERIAL_NO() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.SERIAL_NOColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.SERIAL_NOColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer conversion rules apply as for PACK_QTY, so a non-integer stored value is rounded
        ''' half to even on read.
        ''' </summary>
        Public Property LOYALTY_POINTS() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.LOYALTY_POINTSColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.LOYALTY_POINTSColumn) = value
            End Set
        End Property

        Public Property LOYALTY_ACC_OR_RED() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.LOYALTY_ACC_OR_REDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.LOYALTY_ACC_OR_REDColumn) = value
            End Set
        End Property

        Public Property PARTS_ALLOCATED() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.PARTS_ALLOCATEDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.PARTS_ALLOCATEDColumn) = value
            End Set
        End Property

        Public Property FOR_SVC_CLAIM() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.FOR_SVC_CLAIMColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.FOR_SVC_CLAIMColumn) = value
            End Set
        End Property

        Public Property FOR_BILLBACK() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.FOR_BILLBACKColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.FOR_BILLBACKColumn) = value
            End Set
        End Property

        Public Property BILLBACK_REASON() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.BILLBACK_REASONColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.BILLBACK_REASONColumn) = value
            End Set
        End Property

        Public Property RoyRel_Approv_No() As String
            Get
                Return CType(Me(Me.m_dtTRANSL.RoyRel_Approv_NoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.RoyRel_Approv_NoColumn) = value
            End Set
        End Property

        Public Property RoyRel_AgreedAmt() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.RoyRel_AgreedAmtColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.RoyRel_AgreedAmtColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Writing UNIT_PRICE does not update this column, nor the reverse; the two must be set
        ''' separately.
        ''' </summary>
        Public Property Unit_Price_Orig() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.Unit_Price_OrigColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.Unit_Price_OrigColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' This column has null support: check IsSYNC_TOKENNull before reading, and use
        ''' SetSYNC_TOKENNull to clear it.
        ''' </summary>
        Public Property SYNC_TOKEN() As Integer
            Get
                Try
                    ' A DBNull stored here makes CType throw InvalidCastException, which the Catch
                    ' below turns into a different exception type.
                    Return CType(Me(Me.m_dtTRANSL.SYNC_TOKENColumn), Integer)
                Catch e As InvalidCastException
                    ' The original exception is kept as InnerException, so callers catching
                    ' StrongTypingException can still see the underlying cast failure.
                    Throw New StrongTypingException("The value for column 'SYNC_TOKEN' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Assigning any Integer replaces a DBNull; this setter cannot store a null, which
                ' is why SetSYNC_TOKENNull exists.
                Me(Me.m_dtTRANSL.SYNC_TOKENColumn) = value
            End Set
        End Property

        Public Function IsSYNC_TOKENNull() As Boolean
            ' Call this before reading SYNC_TOKEN to avoid the exception; for example, a new row
            ' whose column default is DBNull returns True here and would throw from the getter.
            Return Me.IsNull(Me.m_dtTRANSL.SYNC_TOKENColumn)
        End Function

        Public Sub SetSYNC_TOKENNull()
            ' System.Convert.DBNull is the same object as DBNull.Value; after this call
            ' IsSYNC_TOKENNull returns True until a number is assigned again.
            Me(Me.m_dtTRANSL.SYNC_TOKENColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same null handling as SYNC_TOKEN, applied to its own column, so clearing one leaves the
        ''' other's value alone.
        ''' </summary>
        Public Property SYNC_NEW_REC() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSL.SYNC_NEW_RECColumn), Integer)
                Catch e As InvalidCastException
                    ' Rewrapped just like SYNC_TOKEN's failure, so one catch of
                    ' StrongTypingException covers a null read from either property.
                    Throw New StrongTypingException("The value for column 'SYNC_NEW_REC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.SYNC_NEW_RECColumn) = value
            End Set
        End Property

        Public Function IsSYNC_NEW_RECNull() As Boolean
            ' Returns True when the field holds DBNull; a stored 0 returns False, so zero and null
            ' stay distinct.
            Return Me.IsNull(Me.m_dtTRANSL.SYNC_NEW_RECColumn)
        End Function

        Public Sub SetSYNC_NEW_RECNull()
            ' Only this method can put DBNull back into the field, since the setter accepts only
            ' Integer values.
            Me(Me.m_dtTRANSL.SYNC_NEW_RECColumn) = System.Convert.DBNull
        End Sub

    End Class

#End Region

#Region " RowChangeEvent "

    ''' <summary>
    ''' Carries one row and the DataRowAction that applied to it, for handlers of row-change
    ''' notifications; both values are fixed at construction.
    ''' </summary>
    Friend Class clsDtTRANSLRowChangeEventArgs
        Inherits System.EventArgs
        ''' <summary>
        ''' Declared with Dim, so private to this class; only the read-only Row property exposes it.
        ''' </summary>
        Dim eventRow As clsDrTRANSL
        Dim eventAction As DataRowAction

        ''' <summary>
        ''' No checks are made: a Nothing row or any action value is stored and returned as given.
        ''' </summary>
        Sub New(ByVal row As clsDrTRANSL, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrTRANSL
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Tells the handler which change the row went through, for example DataRowAction.Add,
        ''' Change or Delete.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

#End Region

End Class
