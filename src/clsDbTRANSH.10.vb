' Defines a strongly typed table and row pair nested in clsDbTRANSH, built on ADO.NET's DataTable
' and DataRow. The table class makes the base class create clsDrTRANSH instances through
' NewRowFromBuilder, so rows from NewTRANSHRow and rows the base class makes for itself share one
' type. It re-raises each base row event as a typed event carrying that row. Each row caches its
' owning table in its constructor, then reads and writes fields through that table's column
' objects, converting each stored object with CType.
Friend NotInheritable Partial Class clsDbTRANSH

    Friend Partial Class clsDtTRANSH
        Inherits TypedTableBase(Of clsDrTRANSH)

        ''' <summary>
        ''' Signature of the typed row events raised by the four overrides below. Handlers receive
        ''' this table as sender and an argument that pairs the affected clsDrTRANSH with the base
        ''' DataRowAction, so they need no cast from DataRow.
        ''' </summary>
        Public Delegate Sub TRANSHRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtTRANSHRowChangeEventArgs)

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection at once rather than marking it Deleted.
        ''' As a result, no Deleted row is left behind for a data adapter to turn into a database
        ''' delete.
        ''' </summary>
        Public Sub RemoveTRANSHRow(ByVal row As clsDrTRANSH)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' NewRow has the base class build a row through the NewRowFromBuilder override below, so
        ''' this CType cannot fail. The returned row carries this table's schema and column defaults
        ''' but is Detached until it is passed to Rows.Add.
        ''' </summary>
        Public Function NewTRANSHRow() As clsDrTRANSH
            Return CType(Me.NewRow, clsDrTRANSH)
        End Function

        ''' <summary>
        ''' Factory the DataTable base calls whenever it needs a row, including from NewRow.
        ''' Returning clsDrTRANSH here is what lets the casts in NewTRANSHRow and the event
        ''' overrides succeed. The builder carries this table into the row's constructor.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrTRANSH(builder)
        End Function

        ''' <summary>
        ''' Tells the base class the concrete row type, which it uses when creating arrays of rows,
        ''' so those arrays hold clsDrTRANSH elements. This must agree with the type
        ''' NewRowFromBuilder returns.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrTRANSH)
        End Function

        ''' <summary>
        ''' The base call comes first, so plain RowChanged handlers run before typed
        ''' TRANSHRowChanged handlers. e.Action tells handlers whether the row was added, changed,
        ''' committed or rolled back. The cast holds because this table's rows come from
        ''' NewRowFromBuilder.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent TRANSHRowChanged(Me, New clsDtTRANSHRowChangeEventArgs(CType(e.Row, clsDrTRANSH), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before a proposed change is applied, with base handlers running first. A handler
        ''' on either event that throws stops the change from taking effect, so validation can live
        ''' here.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent TRANSHRowChanging(Me, New clsDtTRANSHRowChangeEventArgs(CType(e.Row, clsDrTRANSH), e.Action))
        End Sub

        ''' <summary>
        ''' By the time this runs the row is in the Deleted state. A TRANSHRowDeleted handler that
        ''' reads a property such as AMOUNT gets a DeletedRowInaccessibleException, because the
        ''' properties read the current version, which a deleted row no longer has.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TRANSHRowDeleted(Me, New clsDtTRANSHRowChangeEventArgs(CType(e.Row, clsDrTRANSH), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the delete takes effect, so handlers here can still read the row's fields
        ''' through the typed properties. As with the other overrides, base handlers see the event
        ''' before typed ones.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TRANSHRowDeleting(Me, New clsDtTRANSHRowChangeEventArgs(CType(e.Row, clsDrTRANSH), e.Action))
        End Sub

    End Class

    Friend Partial Class clsDrTRANSH
        Inherits DataRow

        ''' <summary>
        ''' Row type for the table above. The builder from NewRowFromBuilder ties the row to its
        ''' table, and the table reference cached here lets each property reach its column object
        ''' directly instead of looking it up by name on every access. The cast holds because
        ''' clsDtTRANSH is the table that builds these rows.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtTRANSH = CType(Me.Table, clsDtTRANSH)
        End Sub

        ''' <summary>
        ''' Apart from DESC, each property below follows one pattern. The getter reads the current
        ''' value through the column object and converts it with CType. The setter stores through
        ''' the DataRow indexer, which checks the value against the column and raises RowChanging
        ''' and RowChanged when the row is in the table. A DBNull value makes the getter throw
        ''' InvalidCastException.
        ''' </summary>
        Public Property RECNUM() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.RECNUMColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.RECNUMColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' RECNUM and ID are plain Integer fields. Nothing in this row class assigns, generates or
        ''' checks them, so any uniqueness must be arranged outside these properties.
        ''' </summary>
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The Integer id fields from here to VEHICLES_ID are stored exactly as given. The row
        ''' holds no link objects, and nothing in this class checks that an id names an existing
        ''' record, so zero or a negative value is passed through like any other.
        ''' </summary>
        Public Property ACCOUNT_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.ACCOUNT_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.ACCOUNT_IDColumn) = value
            End Set
        End Property

        Public Property SALESMAN_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.SALESMAN_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.SALESMAN_IDColumn) = value
            End Set
        End Property

        Public Property COMPANY_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.COMPANY_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.COMPANY_IDColumn) = value
            End Set
        End Property

        Public Property BRANCH_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.BRANCH_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.BRANCH_IDColumn) = value
            End Set
        End Property

        Public Property BANK_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.BANK_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.BANK_IDColumn) = value
            End Set
        End Property

        Public Property PAYEE_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.PAYEE_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.PAYEE_IDColumn) = value
            End Set
        End Property

        Public Property MESSAGES_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.MESSAGES_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.MESSAGES_IDColumn) = value
            End Set
        End Property

        Public Property VEHICLES_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.VEHICLES_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.VEHICLES_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' String getters use CType on the stored object, so a non-string value in the column comes
        ''' back converted to text. DBNull, however, throws InvalidCastException rather than
        ''' returning Nothing, so these columns need a value before they are read.
        ''' </summary>
        Public Property REF1() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.REF1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.REF1Column) = value
            End Set
        End Property

        Public Property REF2() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.REF2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.REF2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Short getters use VB's checked conversion from Object. If the column held a wider number
        ''' such as 40000, the read would throw OverflowException rather than wrap to a negative
        ''' Short; a column typed as Int16 cannot hold such a value.
        ''' </summary>
        Public Property LINE_COUNT() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.LINE_COUNTColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSH.LINE_COUNTColumn) = value
            End Set
        End Property

        Public Property INVOICE_TYPE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.INVOICE_TYPEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.INVOICE_TYPEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' INVOICE_STATUS and HOURS_STATUS are raw Short codes. The row attaches no meaning to
        ''' particular values, and the setter passes any Short through unchanged.
        ''' </summary>
        Public Property INVOICE_STATUS() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.INVOICE_STATUSColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSH.INVOICE_STATUSColumn) = value
            End Set
        End Property

        Public Property HOURS_STATUS() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.HOURS_STATUSColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSH.HOURS_STATUSColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Date fields hold a full DateTime, and the setter keeps whatever time part the caller
        ''' supplies. Two values on the same calendar day, one at midnight and one later, therefore
        ''' compare unequal.
        ''' </summary>
        Public Property ENT_DATE() As Date
            Get
                Return CType(Me(Me.m_dtTRANSH.ENT_DATEColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtTRANSH.ENT_DATEColumn) = value
            End Set
        End Property

        Public Property POST_DATE() As Date
            Get
                Return CType(Me(Me.m_dtTRANSH.POST_DATEColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtTRANSH.POST_DATEColumn) = value
            End Set
        End Property

        Public Property REF_DATE() As Date
            Get
                Return CType(Me(Me.m_dtTRANSH.REF_DATEColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtTRANSH.REF_DATEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' YEAR and PERIOD are separate Short fields that nothing here derives from POST_DATE or
        ''' ENT_DATE. Changing a date leaves them as they were, and changing them leaves the dates
        ''' alone.
        ''' </summary>
        Public Property YEAR() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.YEARColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSH.YEARColumn) = value
            End Set
        End Property

        Public Property PERIOD() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.PERIODColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSH.PERIODColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The only getter that catches the InvalidCastException from a DBNull value. It rethrows
        ''' it as StrongTypingException with the original as the inner exception, so callers can
        ''' tell a null column from other failures. Test IsDESCNull first to avoid the exception.
        ''' </summary>
        Public Property DESC() As String
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSH.DESCColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DESC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DESCColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the stored value is DBNull. Reading DESC while this returns True throws, so
        ''' this check is the guard for the getter.
        ''' </summary>
        Public Function IsDESCNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSH.DESCColumn)
        End Function

        ''' <summary>
        ''' Writes DBNull rather than Nothing, which is the state IsDESCNull reports. Like any set,
        ''' it goes through the indexer and so raises the change events when the row is in the
        ''' table.
        ''' </summary>
        Public Sub SetDESCNull()
            Me(Me.m_dtTRANSH.DESCColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Unlike DESC, DESC2 has no null helpers, so a DBNull value surfaces as a bare
        ''' InvalidCastException from CType.
        ''' </summary>
        Public Property DESC2() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DESC2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DESC2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' The money fields from here on are independent Decimal columns, and no property
        ''' recomputes a total. For example, changing SUBTOTAL or SALES_TAX leaves AMOUNT untouched,
        ''' so keeping the figures consistent falls to the caller.
        ''' </summary>
        Public Property AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.AMOUNTColumn) = value
            End Set
        End Property

        Public Property BALANCE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.BALANCEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.BALANCEColumn) = value
            End Set
        End Property

        Public Property CR_INV_BALANCE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.CR_INV_BALANCEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.CR_INV_BALANCEColumn) = value
            End Set
        End Property

        Public Property INTERNAL_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.INTERNAL_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.INTERNAL_AMOUNTColumn) = value
            End Set
        End Property

        Public Property WARRANTY_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.WARRANTY_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.WARRANTY_AMOUNTColumn) = value
            End Set
        End Property

        Public Property COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.COSTColumn) = value
            End Set
        End Property

        Public Property INTERNAL_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.INTERNAL_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.INTERNAL_COSTColumn) = value
            End Set
        End Property

        Public Property WARRANTY_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.WARRANTY_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.WARRANTY_COSTColumn) = value
            End Set
        End Property

        Public Property TAX_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.TAX_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.TAX_COSTColumn) = value
            End Set
        End Property

        Public Property SUBTOTAL() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.SUBTOTALColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.SUBTOTALColumn) = value
            End Set
        End Property

        Public Property FREIGHT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.FREIGHTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.FREIGHTColumn) = value
            End Set
        End Property

        Public Property SALES_TAX() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.SALES_TAXColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.SALES_TAXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal holds base-ten values exactly, so cent amounts such as 0.05 round-trip through
        ''' these properties without binary error, provided the column itself stores Decimal.
        ''' </summary>
        Public Property ROUNDING() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.ROUNDINGColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.ROUNDINGColumn) = value
            End Set
        End Property

        Public Property TAX_DIFFERENCE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.TAX_DIFFERENCEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.TAX_DIFFERENCEColumn) = value
            End Set
        End Property

        Public Property COST_DIFFERENCE() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.COST_DIFFERENCEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.COST_DIFFERENCEColumn) = value
            End Set
        End Property

        Public Property SETT_DISCOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.SETT_DISCOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.SETT_DISCOUNTColumn) = value
            End Set
        End Property

        Public Property LAYBY_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.LAYBY_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.LAYBY_AMOUNTColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Each of PARTS, SERVICE, JOB, CONSUM and SUBLET has an AMOUNT and a COST column stored
        ''' separately. Nothing here computes a margin from a pair or keeps their sum equal to
        ''' SUBTOTAL.
        ''' </summary>
        Public Property PARTS_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.PARTS_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.PARTS_AMOUNTColumn) = value
            End Set
        End Property

        Public Property PARTS_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.PARTS_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.PARTS_COSTColumn) = value
            End Set
        End Property

        Public Property SERVICE_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.SERVICE_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.SERVICE_AMOUNTColumn) = value
            End Set
        End Property

        Public Property SERVICE_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.SERVICE_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.SERVICE_COSTColumn) = value
            End Set
        End Property

        Public Property JOB_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.JOB_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.JOB_AMOUNTColumn) = value
            End Set
        End Property

        Public Property JOB_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.JOB_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.JOB_COSTColumn) = value
            End Set
        End Property

        Public Property CONSUM_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.CONSUM_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.CONSUM_AMOUNTColumn) = value
            End Set
        End Property

        Public Property CONSUM_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.CONSUM_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.CONSUM_COSTColumn) = value
            End Set
        End Property

        Public Property SUBLET_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.SUBLET_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.SUBLET_AMOUNTColumn) = value
            End Set
        End Property

        Public Property SUBLET_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.SUBLET_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.SUBLET_COSTColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' SOURCE, TYPE and OUTSTANDING are free-form strings with no check limiting them to a set
        ''' of codes. If a column has a MaxLength, the indexer rejects longer text on set with an
        ''' ArgumentException.
        ''' </summary>
        Public Property SOURCE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.SOURCEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.SOURCEColumn) = value
            End Set
        End Property

        Public Property TYPE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.TYPEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.TYPEColumn) = value
            End Set
        End Property

        Public Property OUTSTANDING() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.OUTSTANDINGColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.OUTSTANDINGColumn) = value
            End Set
        End Property

        Public Property TAX_NUMBER() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.TAX_NUMBERColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.TAX_NUMBERColumn) = value
            End Set
        End Property

        Public Property ORDER_NUMBER() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.ORDER_NUMBERColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.ORDER_NUMBERColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Typed Decimal rather than Short, so fractional hours such as 1.5 are kept. As far as
        ''' this class goes, it has no tie to HOURS_STATUS.
        ''' </summary>
        Public Property HOURS_WORKED() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.HOURS_WORKEDColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.HOURS_WORKEDColumn) = value
            End Set
        End Property

        Public Property DESPATCH_BY() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DESPATCH_BYColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DESPATCH_BYColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The delivery fields DEL_NAME through DEL_POSTCODE are separate strings. The postcode is
        ''' kept as text, so leading zeros survive. None has a null helper, so an unset field makes
        ''' its getter throw.
        ''' </summary>
        Public Property DEL_NAME() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DEL_NAMEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DEL_NAMEColumn) = value
            End Set
        End Property

        Public Property DEL_ADDRESS1() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DEL_ADDRESS1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DEL_ADDRESS1Column) = value
            End Set
        End Property

        Public Property DEL_ADDRESS2() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DEL_ADDRESS2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DEL_ADDRESS2Column) = value
            End Set
        End Property

        Public Property DEL_SUBURB() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DEL_SUBURBColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DEL_SUBURBColumn) = value
            End Set
        End Property

        Public Property DEL_STATE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DEL_STATEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DEL_STATEColumn) = value
            End Set
        End Property

        Public Property DEL_POSTCODE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DEL_POSTCODEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DEL_POSTCODEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A Date with no null helper, so a row without this value cannot be read through the
        ''' property. Check the column with the base IsNull method before reading.
        ''' </summary>
        Public Property FOLLOW_UP_DATE() As Date
            Get
                Return CType(Me(Me.m_dtTRANSH.FOLLOW_UP_DATEColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtTRANSH.FOLLOW_UP_DATEColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text, so any reading arrives unvalidated. Callers that need a number must parse
        ''' it themselves.
        ''' </summary>
        Public Property SPEEDO() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.SPEEDOColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.SPEEDOColumn) = value
            End Set
        End Property

        Public Property PHONE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.PHONEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.PHONEColumn) = value
            End Set
        End Property

        Public Property NOTES() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.NOTESColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.NOTESColumn) = value
            End Set
        End Property

        Public Property FOLLOW_UP_NOTES() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.FOLLOW_UP_NOTESColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.FOLLOW_UP_NOTESColumn) = value
            End Set
        End Property

        Public Property RO_NOTES() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.RO_NOTESColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.RO_NOTESColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same Integer pattern as the other ids, with no check that the value refers
        ''' to anything.
        ''' </summary>
        Public Property PAYTYPES_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.PAYTYPES_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.PAYTYPES_IDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The EFT group mixes this String, two Short codes and three more strings. Values go in
        ''' and out exactly as given, so any formatting of the account fields is up to the caller.
        ''' </summary>
        Public Property EFT() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.EFTColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.EFTColumn) = value
            End Set
        End Property

        Public Property EFT_STATUS() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.EFT_STATUSColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSH.EFT_STATUSColumn) = value
            End Set
        End Property

        Public Property EFT_ALLOCATION() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.EFT_ALLOCATIONColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSH.EFT_ALLOCATIONColumn) = value
            End Set
        End Property

        Public Property EFT_CHEQUE_NAME() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.EFT_CHEQUE_NAMEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.EFT_CHEQUE_NAMEColumn) = value
            End Set
        End Property

        Public Property EFT_ACCOUNT() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.EFT_ACCOUNTColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.EFT_ACCOUNTColumn) = value
            End Set
        End Property

        Public Property EFT_BANK_BSB() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.EFT_BANK_BSBColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.EFT_BANK_BSBColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Another independent Decimal; nothing in this row subtracts it from BALANCE or AMOUNT.
        ''' </summary>
        Public Property DEPOSIT_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.DEPOSIT_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.DEPOSIT_AMOUNTColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' PRINT_LABELS, PRINT_DISCOUNT and VEHICLE_SWAP are strings rather than Booleans, so
        ''' whatever values the program uses for on and off are stored verbatim.
        ''' </summary>
        Public Property PRINT_LABELS() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.PRINT_LABELSColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.PRINT_LABELSColumn) = value
            End Set
        End Property

        Public Property FLOORPLAN_AMT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.FLOORPLAN_AMTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.FLOORPLAN_AMTColumn) = value
            End Set
        End Property

        Public Property VEHICLE_DEBTOR() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.VEHICLE_DEBTORColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.VEHICLE_DEBTORColumn) = value
            End Set
        End Property

        Public Property PRINT_DISCOUNT() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.PRINT_DISCOUNTColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.PRINT_DISCOUNTColumn) = value
            End Set
        End Property

        Public Property DISCOUNT_DESC() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DISCOUNT_DESCColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DISCOUNT_DESCColumn) = value
            End Set
        End Property

        Public Property VEHICLE_SWAP() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.VEHICLE_SWAPColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.VEHICLE_SWAPColumn) = value
            End Set
        End Property

        Public Property VEHICLE_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.VEHICLE_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.VEHICLE_AMOUNTColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A Short, so the setter's parameter type limits codes to -32768 through 32767 before the
        ''' column ever sees them.
        ''' </summary>
        Public Property USER_CODE() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.USER_CODEColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSH.USER_CODEColumn) = value
            End Set
        End Property

        Public Property GST_FREE_AMT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.GST_FREE_AMTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.GST_FREE_AMTColumn) = value
            End Set
        End Property

        Public Property FUEL_AMOUNT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.FUEL_AMOUNTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.FUEL_AMOUNTColumn) = value
            End Set
        End Property

        Public Property FUEL_COST() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.FUEL_COSTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.FUEL_COSTColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A quantity rather than money, yet typed Decimal like the amounts, so fractional litres
        ''' such as 12.345 are kept exactly.
        ''' </summary>
        Public Property LITRES_SOLD() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.LITRES_SOLDColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSH.LITRES_SOLDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same Integer pattern as the other ids. A row made by NewTRANSHRow holds the column's
        ''' default here until it is set, and if that default is DBNull the getter throws.
        ''' </summary>
        Public Property IMPORT_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.IMPORT_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSH.IMPORT_IDColumn) = value
            End Set
        End Property

        Public Property DECLARATION() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DECLARATIONColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.DECLARATIONColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The last plain String field. As with the rest, a set replaces the current value and
        ''' turns an Unchanged attached row into Modified, which a data adapter later uses to decide
        ''' which rows to update.
        ''' </summary>
        Public Property HOLDEN_STATUS() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.HOLDEN_STATUSColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSH.HOLDEN_STATUSColumn) = value
            End Set
        End Property

    End Class

End Class
