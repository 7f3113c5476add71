' Defines the typed row for the SALESMAN table and the event arguments that carry it to row-change
' handlers. Each row property reads or writes one column through the owning clsDtSALESMAN's column
' accessors, so a row works only when that table built it. The event arguments pair a
' clsDrSALESMAN with the DataRowAction that clsDtSALESMAN's four row-event overrides pass on, so
' handlers receive typed rows instead of plain DataRow objects.
Partial Friend NotInheritable Class clsDbSALESMAN
    
    ''' <summary>
    ''' Typed row class; clsDtSALESMAN.NewRowFromBuilder constructs one each time that table creates
    ''' a row, so every row of that table is one of these.
    ''' </summary>
    Friend Class clsDrSALESMAN
        Inherits DataRow
        
        ''' <summary>
        ''' Owning table, cast once in the constructor so every property reaches its column object
        ''' without casting Me.Table again on each access.
        ''' </summary>
        Private m_dtSALESMAN As clsDtSALESMAN
        
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table comes from the builder; this cast throws InvalidCastException unless the
            ' builder belongs to a clsDtSALESMAN, such as the one NewRowFromBuilder receives.
            Me.m_dtSALESMAN = CType(Me.Table,clsDtSALESMAN)
        End Sub
        
		''' <summary>
		''' Every getter casts the raw cell with CType, so reading a column that still holds DBNull
		''' throws InvalidCastException. For example, a detached row from NewSALESMANRow whose value
		''' was never assigned throws here, so callers set each value before reading it.
		''' </summary>
		Public Property RECNUM() As Integer
            Get
                Return CType(Me(Me.m_dtSALESMAN.RECNUMColumn),Integer)
            End Get
            Set
                ' Setting goes through the DataRow indexer, which converts the value to the column
                ' type and, once the row is attached, raises the table's row change events.
                Me(Me.m_dtSALESMAN.RECNUMColumn) = value
            End Set
        End Property
        
		Public Property COMPANY_ID() As Integer
            Get
                Return CType(Me(Me.m_dtSALESMAN.COMPANY_IDColumn),Integer)
            End Get
            Set
                Me(Me.m_dtSALESMAN.COMPANY_IDColumn) = value
            End Set
        End Property
        
		Public Property BRANCH_ID() As Integer
            Get
                Return CType(Me(Me.m_dtSALESMAN.BRANCH_IDColumn),Integer)
            End Get
            Set
                Me(Me.m_dtSALESMAN.BRANCH_IDColumn) = value
            End Set
        End Property
        
		Public Property ID() As Integer
            Get
                Return CType(Me(Me.m_dtSALESMAN.IDColumn),Integer)
            End Get
            Set
                Me(Me.m_dtSALESMAN.IDColumn) = value
            End Set
        End Property
        
		''' <summary>
		''' CODE, NAME and TYPE are declared non-null in clsDtSALESMAN.InitClass; the getter returns
		''' the stored text as is, with no trimming or case change.
		''' </summary>
		Public Property CODE() As String
            Get
                Return CType(Me(Me.m_dtSALESMAN.CODEColumn),String)
            End Get
            Set
                Me(Me.m_dtSALESMAN.CODEColumn) = value
            End Set
        End Property
        
		Public Property NAME() As String
            Get
                Return CType(Me(Me.m_dtSALESMAN.NAMEColumn),String)
            End Get
            Set
                Me(Me.m_dtSALESMAN.NAMEColumn) = value
            End Set
        End Property
        
		Public Property TYPE() As String
            Get
                Return CType(Me(Me.m_dtSALESMAN.TYPEColumn),String)
            End Get
            Set
                Me(Me.m_dtSALESMAN.TYPEColumn) = value
            End Set
        End Property
        
		''' <summary>
		''' Stored as a Decimal exactly as given; no range or rounding is applied here, so 12.5
		''' reads back as 12.5.
		''' </summary>
		Public Property COMM_PERCENT() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.COMM_PERCENTColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.COMM_PERCENTColumn) = value
            End Set
        End Property
        
		Public Property COMM_TYPE() As String
            Get
                Return CType(Me(Me.m_dtSALESMAN.COMM_TYPEColumn),String)
            End Get
            Set
                Me(Me.m_dtSALESMAN.COMM_TYPEColumn) = value
            End Set
        End Property
        
		''' <summary>
		''' LOWn, HIGHn and PERCENTn for n = 1 to 5 are fifteen independent Decimal columns. Nothing
		''' in this class checks that LOWn is at most HIGHn or how one triple relates to the next,
		''' so callers keep any ordering they depend on.
		''' </summary>
		Public Property LOW1() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.LOW1Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.LOW1Column) = value
            End Set
        End Property
        
		Public Property HIGH1() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.HIGH1Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.HIGH1Column) = value
            End Set
        End Property
        
		Public Property PERCENT1() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.PERCENT1Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.PERCENT1Column) = value
            End Set
        End Property
        
		Public Property LOW2() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.LOW2Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.LOW2Column) = value
            End Set
        End Property
        
		Public Property HIGH2() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.HIGH2Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.HIGH2Column) = value
            End Set
        End Property
        
		Public Property PERCENT2() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.PERCENT2Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.PERCENT2Column) = value
            End Set
        End Property
        
		Public Property LOW3() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.LOW3Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.LOW3Column) = value
            End Set
        End Property
        
		Public Property HIGH3() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.HIGH3Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.HIGH3Column) = value
            End Set
        End Property
        
		Public Property PERCENT3() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.PERCENT3Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.PERCENT3Column) = value
            End Set
        End Property
        
		Public Property LOW4() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.LOW4Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.LOW4Column) = value
            End Set
        End Property
        
		Public Property HIGH4() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.HIGH4Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.HIGH4Column) = value
            End Set
        End Property
        
		Public Property PERCENT4() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.PERCENT4Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.PERCENT4Column) = value
            End Set
        End Property
        
		Public Property LOW5() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.LOW5Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.LOW5Column) = value
            End Set
        End Property
        
		Public Property HIGH5() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.HIGH5Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.HIGH5Column) = value
            End Set
        End Property
        
		Public Property PERCENT5() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.PERCENT5Column),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.PERCENT5Column) = value
            End Set
        End Property
        
		Public Property COMM_PER_SALE() As Decimal
            Get
                Return CType(Me(Me.m_dtSALESMAN.COMM_PER_SALEColumn),Decimal)
            End Get
            Set
                Me(Me.m_dtSALESMAN.COMM_PER_SALEColumn) = value
            End Set
        End Property
        
		''' <summary>
		''' A String column, not a Boolean; whatever text callers store comes back unchanged, and
		''' this class does not check which values are allowed.
		''' </summary>
		Public Property inactive() As String
            Get
                Return CType(Me(Me.m_dtSALESMAN.inactiveColumn),String)
            End Get
            Set
                Me(Me.m_dtSALESMAN.inactiveColumn) = value
            End Set
        End Property
        
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtSALESMANRowChangeEventArgs
        Inherits EventArgs
        
        ''' <summary>
        ''' Both fields are set only in the constructor, so each instance is a fixed snapshot of one
        ''' row event.
        ''' </summary>
        Private eventRow As clsDrSALESMAN
        
        Private eventAction As DataRowAction
        
        ''' <summary>
        ''' Created by clsDtSALESMAN's OnRowChanged, OnRowChanging, OnRowDeleted and OnRowDeleting,
        ''' each of which casts e.Row to clsDrSALESMAN first.
        ''' </summary>
        Public Sub New(ByVal row As clsDrSALESMAN, ByVal action As DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' In SALESMANRowDeleted handlers the row is already Deleted, so reading its current values
        ''' through the typed properties throws DeletedRowInaccessibleException.
        ''' </summary>
        Public ReadOnly Property Row() As clsDrSALESMAN
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Tells handlers which change fired, e.g. Add after Rows.Add, Change after an edited
        ''' value, Delete for a deletion.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
        
    End Class
    
End Class
