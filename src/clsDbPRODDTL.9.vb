' Gives typed access to a PRODDTL DataTable and its rows. clsDtPRODDTL turns the base DataTable's
' row-deleting and row-deleted notifications into typed events that carry a
' clsDtPRODDTLRowChangeEventArgs, and it offers a typed remove. Each clsDrPRODDTL keeps a
' reference to its owning table from construction and reads and writes every property through that
' table's column objects, casting the stored object to the property's type. Only SYNC_TOKEN and
' SYNC_NEW_REC have null handling: a null test, a setter that writes DBNull, and a getter that
' reports DBNull as a StrongTypingException.
Partial Friend NotInheritable Class clsDbPRODDTL
    
    Partial Friend Class clsDtPRODDTL
        Inherits Global.System.Data.TypedTableBase(Of clsDrPRODDTL)
        
        ''' <summary>
        ''' Calls the base first, so handlers attached to the plain DataTable RowDeleted event run
        ''' before the typed PRODDTLRowDeleted event. The typed event passes the row cast to
        ''' clsDrPRODDTL together with the original DataRowAction.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            ' PRODDTLRowDeletedEvent is the backing delegate that Visual Basic creates for the
            ' PRODDTLRowDeleted event. It is Nothing when no handler is attached, so the
            ' event-args object is only allocated when someone is listening.
            If (Not (Me.PRODDTLRowDeletedEvent) Is Nothing) Then
                RaiseEvent PRODDTLRowDeleted(Me, New clsDtPRODDTLRowChangeEventArgs(CType(e.Row, clsDrPRODDTL), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' DataTable raises RowDeleting before the row is marked deleted, so handlers of this typed
        ''' event can still read the row's current values. Handlers of PRODDTLRowDeleted only see
        ''' the row after it has been deleted.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PRODDTLRowDeletingEvent) Is Nothing) Then
                RaiseEvent PRODDTLRowDeleting(Me, New clsDtPRODDTLRowChangeEventArgs(CType(e.Row, clsDrPRODDTL), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' DataRowCollection.Remove acts as Delete followed by AcceptChanges. The row leaves the
        ''' table at once and is not kept as a Deleted row, so a later adapter update will not send
        ''' a delete for it. Use the row's Delete method when the removal must be persisted.
        ''' </summary>
        Public Sub RemovePRODDTLRow(ByVal row As clsDrPRODDTL)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Handler signature for the typed row events. The table's events are declared with this
        ''' signature, and it matches clsDtPRODDTLRowChangeEventArgs below.
        ''' </summary>
        Public Delegate Sub PRODDTLRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtPRODDTLRowChangeEventArgs)
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrPRODDTL
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Owning table, cast once in the constructor. Every property indexes the row through this
        ''' table's column objects, so lookups never search for columns by name.
        ''' </summary>
        Private m_dtPRODDTL As clsDtPRODDTL
        
        ''' <summary>
        ''' A DataRowBuilder can only be obtained through the table's own row creation. New rows
        ''' must therefore come from the table, not from direct construction elsewhere.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The cast fails if the row belongs to a table that is not a clsDtPRODDTL. That
            ' failure would stop every property accessor from working.
            Me.m_dtPRODDTL = CType(Me.Table,clsDtPRODDTL)
        End Sub
        
        Public Property RECNUM() As Integer
            Get
                ' This getter has no DBNull guard. CType on a DBNull cell throws
                ' InvalidCastException, so read it only when the column holds a value. The same
                ' applies to every property up to SYNC_TOKEN.
                Return CType(Me(Me.m_dtPRODDTL.RECNUMColumn),Integer)
            End Get
            Set
                ' Assigning through the DataRow indexer applies the column's type conversion and
                ' constraints, and raises the table's column-change events. It also marks the row
                ' Modified, or leaves it Added if it was just added.
                Me(Me.m_dtPRODDTL.RECNUMColumn) = value
            End Set
        End Property
        
        Public Property COMPANY_ID() As Integer
            Get
                Return CType(Me(Me.m_dtPRODDTL.COMPANY_IDColumn),Integer)
            End Get
            Set
                Me(Me.m_dtPRODDTL.COMPANY_IDColumn) = value
            End Set
        End Property
        
        Public Property BRANCH_ID() As Integer
            Get
                Return CType(Me(Me.m_dtPRODDTL.BRANCH_IDColumn),Integer)
            End Get
            Set
                Me(Me.m_dtPRODDTL.BRANCH_IDColumn) = value
            End Set
        End Property
        
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.m_dtPRODDTL.IDColumn),Integer)
            End Get
            Set
                Me(Me.m_dtPRODDTL.IDColumn) = value
            End Set
        End Property
        
        Public Property PRODUCT_ID() As Integer
            Get
                Return CType(Me(Me.m_dtPRODDTL.PRODUCT_IDColumn),Integer)
            End Get
            Set
                Me(Me.m_dtPRODDTL.PRODUCT_IDColumn) = value
            End Set
        End Property
        
        Public Property ITEM_CODE() As String
            Get
                Return CType(Me(Me.m_dtPRODDTL.ITEM_CODEColumn),String)
            End Get
            Set
                Me(Me.m_dtPRODDTL.ITEM_CODEColumn) = value
            End Set
        End Property
        
        Public Property LOCATION1() As String
            Get
                Return CType(Me(Me.m_dtPRODDTL.LOCATION1Column),String)
            End Get
            Set
                Me(Me.m_dtPRODDTL.LOCATION1Column) = value
            End Set
        End Property
        
        Public Property LOCATION2() As String
            Get
                Return CType(Me(Me.m_dtPRODDTL.LOCATION2Column),String)
            End Get
            Set
                Me(Me.m_dtPRODDTL.LOCATION2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal getters cast the stored object directly, so the column's stored type must
        ''' convert to Decimal. Decimal avoids binary rounding on prices, costs and quantities.
        ''' </summary>
        Public Property RETAIL_PRICE() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.RETAIL_PRICEColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.RETAIL_PRICEColumn) = value
            End Set
        End Property
        
        Public Property AVERAGE_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.AVERAGE_COSTColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.AVERAGE_COSTColumn) = value
            End Set
        End Property
        
        Public Property LAST_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.LAST_COSTColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.LAST_COSTColumn) = value
            End Set
        End Property
        
        Public Property CURRENT_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.CURRENT_COSTColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.CURRENT_COSTColumn) = value
            End Set
        End Property
        
        Public Property DONT_REORDER() As String
            Get
                Return CType(Me(Me.m_dtPRODDTL.DONT_REORDERColumn),String)
            End Get
            Set
                Me(Me.m_dtPRODDTL.DONT_REORDERColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter narrows the stored object to Byte. If the column's stored type is wider, a
        ''' value outside 0 to 255 fails the conversion instead of wrapping.
        ''' </summary>
        Public Property WEEKS_COVER() As Byte
            Get
                Return CType(Me(Me.m_dtPRODDTL.WEEKS_COVERColumn),Byte)
            End Get
            Set
                Me(Me.m_dtPRODDTL.WEEKS_COVERColumn) = value
            End Set
        End Property
        
        Public Property MAXIMUM() As Integer
            Get
                Return CType(Me(Me.m_dtPRODDTL.MAXIMUMColumn),Integer)
            End Get
            Set
                Me(Me.m_dtPRODDTL.MAXIMUMColumn) = value
            End Set
        End Property
        
        Public Property MINIMUM() As Integer
            Get
                Return CType(Me(Me.m_dtPRODDTL.MINIMUMColumn),Integer)
            End Get
            Set
                Me(Me.m_dtPRODDTL.MINIMUMColumn) = value
            End Set
        End Property
        
        Public Property LAST_PRICE_UPD() As Date
            Get
                ' Date properties convert the stored object to Date. As with the other unguarded
                ' getters, a DBNull cell throws rather than returning a default date.
                Return CType(Me(Me.m_dtPRODDTL.LAST_PRICE_UPDColumn),Date)
            End Get
            Set
                Me(Me.m_dtPRODDTL.LAST_PRICE_UPDColumn) = value
            End Set
        End Property
        
        Public Property QTY_ON_HAND() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_ON_HANDColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_ON_HANDColumn) = value
            End Set
        End Property
        
        Public Property QTY_IN_KITS() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_IN_KITSColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_IN_KITSColumn) = value
            End Set
        End Property
        
        Public Property QTY_ON_ORDER() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_ON_ORDERColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_ON_ORDERColumn) = value
            End Set
        End Property
        
        Public Property QTY_RESERVED() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_RESERVEDColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_RESERVEDColumn) = value
            End Set
        End Property
        
        Public Property QTY_PRE_SOLD() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_PRE_SOLDColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_PRE_SOLDColumn) = value
            End Set
        End Property
        
        Public Property QTY_ON_LAYBY() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_ON_LAYBYColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_ON_LAYBYColumn) = value
            End Set
        End Property
        
        Public Property QTY_DEL_DOCKET() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_DEL_DOCKETColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_DEL_DOCKETColumn) = value
            End Set
        End Property
        
        Public Property QTY_STOCKTAKE() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_STOCKTAKEColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_STOCKTAKEColumn) = value
            End Set
        End Property
        
        Public Property STAKE_COUNTED() As String
            Get
                Return CType(Me(Me.m_dtPRODDTL.STAKE_COUNTEDColumn),String)
            End Get
            Set
                Me(Me.m_dtPRODDTL.STAKE_COUNTEDColumn) = value
            End Set
        End Property
        
        Public Property PRICE2() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.PRICE2Column),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.PRICE2Column) = value
            End Set
        End Property
        
        Public Property PRICE3() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.PRICE3Column),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.PRICE3Column) = value
            End Set
        End Property
        
        Public Property PRICE4() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.PRICE4Column),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.PRICE4Column) = value
            End Set
        End Property
        
        Public Property COST2() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.COST2Column),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.COST2Column) = value
            End Set
        End Property
        
        Public Property COST3() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.COST3Column),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.COST3Column) = value
            End Set
        End Property
        
        Public Property STOCKORDERCOST() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.STOCKORDERCOSTColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.STOCKORDERCOSTColumn) = value
            End Set
        End Property
        
        Public Property QTY_RETURNED() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_RETURNEDColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_RETURNEDColumn) = value
            End Set
        End Property
        
        Public Property QTY_BACKORDER() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_BACKORDERColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_BACKORDERColumn) = value
            End Set
        End Property
        
        Public Property QTY_BO_PEND() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.QTY_BO_PENDColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.QTY_BO_PENDColumn) = value
            End Set
        End Property
        
        Public Property INACTIVE() As String
            Get
                Return CType(Me(Me.m_dtPRODDTL.INACTIVEColumn),String)
            End Get
            Set
                Me(Me.m_dtPRODDTL.INACTIVEColumn) = value
            End Set
        End Property
        
        Public Property DT_LASTUPDATED() As Date
            Get
                Return CType(Me(Me.m_dtPRODDTL.DT_LASTUPDATEDColumn),Date)
            End Get
            Set
                Me(Me.m_dtPRODDTL.DT_LASTUPDATEDColumn) = value
            End Set
        End Property
        
        Public Property LAST_COST_UPD() As Date
            Get
                Return CType(Me(Me.m_dtPRODDTL.LAST_COST_UPDColumn),Date)
            End Get
            Set
                Me(Me.m_dtPRODDTL.LAST_COST_UPDColumn) = value
            End Set
        End Property
        
        Public Property PRICE5() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.PRICE5Column),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.PRICE5Column) = value
            End Set
        End Property
        
        Public Property PRICE6() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.PRICE6Column),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.PRICE6Column) = value
            End Set
        End Property
        
        Public Property PRICE7() As Decimal
            Get
                Return CType(Me(Me.m_dtPRODDTL.PRICE7Column),Decimal)
            End Get
            Set
                Me(Me.m_dtPRODDTL.PRICE7Column) = value
            End Set
        End Property
        
        Public Property SYNC_TOKEN() As Integer
            Get
                ' The Try only catches InvalidCastException, which is what the CType raises for a
                ' DBNull cell. Other exceptions pass through unchanged.
                Try 
                    Return CType(Me(Me.m_dtPRODDTL.SYNC_TOKENColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    ' Rethrows the failure as the typed-dataset StrongTypingException and keeps
                    ' the cast failure as the inner exception. Callers can call IsSYNC_TOKENNull
                    ' first to avoid it.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SYNC_TOKEN' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtPRODDTL.SYNC_TOKENColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Use this to test the column before reading SYNC_TOKEN, because the Integer getter cannot
        ''' represent null.
        ''' </summary>
        Public Function IsSYNC_TOKENNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODDTL.SYNC_TOKENColumn)
        End Function
        
        Public Sub SetSYNC_TOKENNull()
            ' Convert.DBNull is the DBNull.Value singleton. Writing it marks the cell as null,
            ' which an Integer setter cannot do. The column must allow DBNull, or this assignment
            ' fails its constraint.
            Me(Me.m_dtPRODDTL.SYNC_TOKENColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property SYNC_NEW_REC() As Integer
            Get
                Try 
                    ' Same DBNull handling as SYNC_TOKEN. A null cell turns into a
                    ' StrongTypingException, and any other value must convert to Integer.
                    Return CType(Me(Me.m_dtPRODDTL.SYNC_NEW_RECColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SYNC_NEW_REC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtPRODDTL.SYNC_NEW_RECColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Pair this test with the SYNC_NEW_REC getter, which throws for a null cell.
        ''' </summary>
        Public Function IsSYNC_NEW_RECNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODDTL.SYNC_NEW_RECColumn)
        End Function
        
        Public Sub SetSYNC_NEW_RECNull()
            ' Clears SYNC_NEW_REC to DBNull, since the Integer setter cannot express null.
            Me(Me.m_dtPRODDTL.SYNC_NEW_RECColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtPRODDTLRowChangeEventArgs
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row that raised the event, set once in the constructor and exposed read-only.
        ''' </summary>
        Private eventRow As clsDrPRODDTL
        
        ''' <summary>
        ''' DataRowAction copied from the base event arguments. For the deleting and deleted events
        ''' above this is the action the DataTable reported, usually Delete.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores both values unchanged. A Nothing row is kept as Nothing.
        ''' </summary>
        Public Sub New(ByVal row As clsDrPRODDTL, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the same row object the table passed in, so handlers can read or change it
        ''' directly.
        ''' </summary>
        Public ReadOnly Property Row() As clsDrPRODDTL
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only copy of the action that triggered the event.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
End Class
