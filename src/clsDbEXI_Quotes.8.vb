' Defines a typed table and a typed row for quote records on top of ADO.NET's DataTable and
' DataRow. The table builds thirteen columns in a fixed order and creates every row as its own row
' class through the DataRowBuilder override. It also re-raises each base row event as a typed
' event carrying the row and its action. Each row caches its owning table once at construction and
' reads and writes cells through that table's column objects. Nullable columns pair a typed
' property, whose getter turns a DBNull cast failure into StrongTypingException, with IsXNull and
' SetXNull methods. The event-args class carries the row and action to handlers.
Partial Friend NotInheritable Class clsDbEXI_Quotes

    Partial Friend Class clsDtEXI_Quotes
        Inherits TypedTableBase(Of clsDrEXI_Quotes)

        ''' <summary>
        ''' Builds the schema with one stored column per field, added in this order, which fixes
        ''' column ordinals and so the order of ItemArray values. RecordID and IsRivetQuote reject
        ''' DBNull, so adding a row that leaves either unset fails the not-null check; every other
        ''' column accepts DBNull. MappingType.Element writes each column as a child element in XML.
        ''' </summary>
        Private Sub InitClass()
            ' Passing Nothing as the expression makes this a stored column rather than a computed
            ' one; the m_dc fields assigned here are what the row accessors reach through the
            ' table.
            m_dcRecordID = New DataColumn("RecordID", GetType(Guid), Nothing, MappingType.Element)
            m_dcRecordID.AllowDBNull = False
            Me.Columns.Add(m_dcRecordID)
            m_dcBranchID = New DataColumn("BranchID", GetType(Integer), Nothing, MappingType.Element)
            m_dcBranchID.AllowDBNull = True
            Me.Columns.Add(m_dcBranchID)
            m_dcAccountID = New DataColumn("AccountID", GetType(Integer), Nothing, MappingType.Element)
            m_dcAccountID.AllowDBNull = True
            Me.Columns.Add(m_dcAccountID)
            m_dcLocation = New DataColumn("Location", GetType(String), Nothing, MappingType.Element)
            m_dcLocation.AllowDBNull = True
            Me.Columns.Add(m_dcLocation)
            m_dcSaleManID = New DataColumn("SaleManID", GetType(Integer), Nothing, MappingType.Element)
            m_dcSaleManID.AllowDBNull = True
            Me.Columns.Add(m_dcSaleManID)
            m_dcWorkOrderNo = New DataColumn("WorkOrderNo", GetType(String), Nothing, MappingType.Element)
            m_dcWorkOrderNo.AllowDBNull = True
            Me.Columns.Add(m_dcWorkOrderNo)
            m_dcAssetNo = New DataColumn("AssetNo", GetType(String), Nothing, MappingType.Element)
            m_dcAssetNo.AllowDBNull = True
            Me.Columns.Add(m_dcAssetNo)
            m_dcSupplierCode = New DataColumn("SupplierCode", GetType(String), Nothing, MappingType.Element)
            m_dcSupplierCode.AllowDBNull = True
            Me.Columns.Add(m_dcSupplierCode)
            m_dcDateEntered = New DataColumn("DateEntered", GetType(Date), Nothing, MappingType.Element)
            m_dcDateEntered.AllowDBNull = True
            Me.Columns.Add(m_dcDateEntered)
            m_dcTransHID = New DataColumn("TransHID", GetType(Integer), Nothing, MappingType.Element)
            m_dcTransHID.AllowDBNull = True
            Me.Columns.Add(m_dcTransHID)
            m_dcSynced = New DataColumn("Synced", GetType(Boolean), Nothing, MappingType.Element)
            m_dcSynced.AllowDBNull = True
            Me.Columns.Add(m_dcSynced)
            m_dcExported = New DataColumn("Exported", GetType(Boolean), Nothing, MappingType.Element)
            m_dcExported.AllowDBNull = True
            Me.Columns.Add(m_dcExported)
            m_dcIsRivetQuote = New DataColumn("IsRivetQuote", GetType(Boolean), Nothing, MappingType.Element)
            ' IsRivetQuote sets no default value, so a new row must assign it before being added
            ' to Rows.
            m_dcIsRivetQuote.AllowDBNull = False
            Me.Columns.Add(m_dcIsRivetQuote)
        End Sub

        ''' <summary>
        ''' The DirectCast holds because NewRow goes through NewRowFromBuilder below; the row comes
        ''' back detached and must still be added to Rows.
        ''' </summary>
        Public Function NewEXI_QuotesRow() As clsDrEXI_Quotes
            Return DirectCast(Me.NewRow, clsDrEXI_Quotes)
        End Function

        ''' <summary>
        ''' The base table calls this whenever it creates a row, so loaded, merged and new rows are
        ''' all clsDrEXI_Quotes.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrEXI_Quotes(builder)
        End Function

        ''' <summary>
        ''' Reports the row class to the base table, which uses it when it needs arrays of this
        ''' table's rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrEXI_Quotes)
        End Function

        ''' <summary>
        ''' Base handling runs first so the untyped RowChanged event still fires; the typed event is
        ''' raised only when a handler is attached, so no args object is built otherwise. The three
        ''' overrides below follow the same pattern.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.EXI_QuotesRowChangedEvent) Is Nothing) Then
                RaiseEvent EXI_QuotesRowChanged(Me, New clsDtEXI_QuotesRowChangeEventArgs(DirectCast(e.Row, clsDrEXI_Quotes), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.EXI_QuotesRowChangingEvent) Is Nothing) Then
                RaiseEvent EXI_QuotesRowChanging(Me, New clsDtEXI_QuotesRowChangeEventArgs(DirectCast(e.Row, clsDrEXI_Quotes), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raised after the row is marked deleted, so a handler reading current values of the row
        ''' gets DeletedRowInaccessibleException.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.EXI_QuotesRowDeletedEvent) Is Nothing) Then
                RaiseEvent EXI_QuotesRowDeleted(Me, New clsDtEXI_QuotesRowChangeEventArgs(DirectCast(e.Row, clsDrEXI_Quotes), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raised before the delete takes effect, while the row's current values can still be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.EXI_QuotesRowDeletingEvent) Is Nothing) Then
                RaiseEvent EXI_QuotesRowDeleting(Me, New clsDtEXI_QuotesRowChangeEventArgs(DirectCast(e.Row, clsDrEXI_Quotes), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove detaches the row outright instead of marking it Deleted, so no delete is
        ''' left for a later adapter update to send.
        ''' </summary>
        Public Sub RemoveEXI_QuotesRow(ByVal row As clsDrEXI_Quotes)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Handler signature for the typed row events; the sender passed in is the table.
        ''' </summary>
        Public Delegate Sub EXI_QuotesRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtEXI_QuotesRowChangeEventArgs)

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrEXI_Quotes
        Inherits DataRow

        ''' <summary>
        ''' Owning table captured once, so each accessor reads its column object from the table
        ''' instead of looking the column up by name.
        ''' </summary>
        Private m_dtEXI_Quotes As clsDtEXI_Quotes

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Reached through NewRowFromBuilder, so Me.Table is a clsDtEXI_Quotes here and the
            ' cast succeeds.
            Me.m_dtEXI_Quotes = DirectCast(Me.Table, clsDtEXI_Quotes)
        End Sub

        Public Property RecordID() As Guid
            Get
                ' No conversion guard because the column is non-nullable; on a fresh row that has
                ' not been assigned a RecordID, the cell is still DBNull and CType throws
                ' InvalidCastException directly.
                Return CType(Me(Me.m_dtEXI_Quotes.RecordIDColumn), Guid)
            End Get
            Set(ByVal value As Guid)
                Me(Me.m_dtEXI_Quotes.RecordIDColumn) = value
            End Set
        End Property

        Public Property BranchID() As Integer
            Get
                Try
                    ' CInt on a DBNull cell throws InvalidCastException; the catch rewraps it as
                    ' StrongTypingException naming the column. Call IsBranchIDNull first to avoid
                    ' it.
                    Return CInt(Me(Me.m_dtEXI_Quotes.BranchIDColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'BranchID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtEXI_Quotes.BranchIDColumn) = value
            End Set
        End Property

        Public Function IsBranchIDNull() As Boolean
            ' DataRow.IsNull is True when the cell holds DBNull, which is the only way this column
            ' reports no value.
            Return Me.IsNull(Me.m_dtEXI_Quotes.BranchIDColumn)
        End Function

        Public Sub SetBranchIDNull()
            ' Integer cannot hold null, so clearing the value needs this DBNull write; it is
            ' allowed because the column has AllowDBNull True.
            Me(Me.m_dtEXI_Quotes.BranchIDColumn) = System.Convert.DBNull
        End Sub

        Public Property AccountID() As Integer
            Get
                Try
                    ' Same guard as BranchID: an unset AccountID surfaces as
                    ' StrongTypingException, not as zero.
                    Return CInt(Me(Me.m_dtEXI_Quotes.AccountIDColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'AccountID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtEXI_Quotes.AccountIDColumn) = value
            End Set
        End Property

        Public Function IsAccountIDNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.AccountIDColumn)
        End Function

        Public Sub SetAccountIDNull()
            Me(Me.m_dtEXI_Quotes.AccountIDColumn) = System.Convert.DBNull
        End Sub

        Public Property Location() As String
            Get
                Try
                    ' CStr does not turn DBNull into an empty string but throws, so a missing
                    ' Location must be tested with IsLocationNull.
                    Return CStr(Me(Me.m_dtEXI_Quotes.LocationColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Location' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtEXI_Quotes.LocationColumn) = value
            End Set
        End Property

        Public Function IsLocationNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.LocationColumn)
        End Function

        Public Sub SetLocationNull()
            Me(Me.m_dtEXI_Quotes.LocationColumn) = System.Convert.DBNull
        End Sub

        Public Property SaleManID() As Integer
            Get
                Try
                    ' An unset SaleManID is reported through StrongTypingException; check
                    ' IsSaleManIDNull before reading.
                    Return CInt(Me(Me.m_dtEXI_Quotes.SaleManIDColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SaleManID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtEXI_Quotes.SaleManIDColumn) = value
            End Set
        End Property

        Public Function IsSaleManIDNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.SaleManIDColumn)
        End Function

        Public Sub SetSaleManIDNull()
            Me(Me.m_dtEXI_Quotes.SaleManIDColumn) = System.Convert.DBNull
        End Sub

        Public Property WorkOrderNo() As String
            Get
                Try
                    ' Null and empty are distinct here: an empty WorkOrderNo reads back as "",
                    ' while DBNull throws through the catch.
                    Return CStr(Me(Me.m_dtEXI_Quotes.WorkOrderNoColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'WorkOrderNo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtEXI_Quotes.WorkOrderNoColumn) = value
            End Set
        End Property

        Public Function IsWorkOrderNoNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.WorkOrderNoColumn)
        End Function

        Public Sub SetWorkOrderNoNull()
            Me(Me.m_dtEXI_Quotes.WorkOrderNoColumn) = System.Convert.DBNull
        End Sub

        Public Property AssetNo() As String
            Get
                Try
                    ' Same null handling as the other string columns: only DBNull reaches the
                    ' catch.
                    Return CStr(Me(Me.m_dtEXI_Quotes.AssetNoColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'AssetNo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtEXI_Quotes.AssetNoColumn) = value
            End Set
        End Property

        Public Function IsAssetNoNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.AssetNoColumn)
        End Function

        Public Sub SetAssetNoNull()
            Me(Me.m_dtEXI_Quotes.AssetNoColumn) = System.Convert.DBNull
        End Sub

        Public Property SupplierCode() As String
            Get
                Try
                    ' A DBNull SupplierCode becomes StrongTypingException with the inner cast
                    ' error kept as the cause.
                    Return CStr(Me(Me.m_dtEXI_Quotes.SupplierCodeColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SupplierCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtEXI_Quotes.SupplierCodeColumn) = value
            End Set
        End Property

        Public Function IsSupplierCodeNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.SupplierCodeColumn)
        End Function

        Public Sub SetSupplierCodeNull()
            Me(Me.m_dtEXI_Quotes.SupplierCodeColumn) = System.Convert.DBNull
        End Sub

        Public Property DateEntered() As Date
            Get
                Try
                    ' CDate on DBNull throws rather than yielding Date.MinValue, so an unset date
                    ' is never confused with a real one.
                    Return CDate(Me(Me.m_dtEXI_Quotes.DateEnteredColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DateEntered' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtEXI_Quotes.DateEnteredColumn) = value
            End Set
        End Property

        Public Function IsDateEnteredNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.DateEnteredColumn)
        End Function

        Public Sub SetDateEnteredNull()
            Me(Me.m_dtEXI_Quotes.DateEnteredColumn) = System.Convert.DBNull
        End Sub

        Public Property TransHID() As Integer
            Get
                Try
                    ' An unset TransHID throws here instead of reading as zero.
                    Return CInt(Me(Me.m_dtEXI_Quotes.TransHIDColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TransHID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtEXI_Quotes.TransHIDColumn) = value
            End Set
        End Property

        Public Function IsTransHIDNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.TransHIDColumn)
        End Function

        Public Sub SetTransHIDNull()
            Me(Me.m_dtEXI_Quotes.TransHIDColumn) = System.Convert.DBNull
        End Sub

        Public Property Synced() As Boolean
            Get
                Try
                    ' A DBNull flag is neither True nor False to callers; reading it throws, so
                    ' test IsSyncedNull to tell unset from False.
                    Return CBool(Me(Me.m_dtEXI_Quotes.SyncedColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Synced' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtEXI_Quotes.SyncedColumn) = value
            End Set
        End Property

        Public Function IsSyncedNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.SyncedColumn)
        End Function

        Public Sub SetSyncedNull()
            Me(Me.m_dtEXI_Quotes.SyncedColumn) = System.Convert.DBNull
        End Sub

        Public Property Exported() As Boolean
            Get
                Try
                    ' As with Synced, the column can be in three states: True, False or DBNull,
                    ' and only the first two read back without throwing.
                    Return CBool(Me(Me.m_dtEXI_Quotes.ExportedColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Exported' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtEXI_Quotes.ExportedColumn) = value
            End Set
        End Property

        Public Function IsExportedNull() As Boolean
            Return Me.IsNull(Me.m_dtEXI_Quotes.ExportedColumn)
        End Function

        Public Sub SetExportedNull()
            Me(Me.m_dtEXI_Quotes.ExportedColumn) = System.Convert.DBNull
        End Sub

        Public Property IsRivetQuote() As Boolean
            Get
                ' No conversion guard, matching the non-nullable column; it can still throw if
                ' read before a value is assigned.
                Return CBool(Me(Me.m_dtEXI_Quotes.IsRivetQuoteColumn))
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtEXI_Quotes.IsRivetQuoteColumn) = value
            End Set
        End Property

    End Class

	''' <summary>
	''' Row event argument class
	''' </summary>
	Friend Class clsDtEXI_QuotesRowChangeEventArgs
		Inherits EventArgs

		''' <summary>
		''' Row and action are set only by the constructor and exposed read-only, so handlers see
		''' what the base event reported.
		''' </summary>
		Private eventRow As clsDrEXI_Quotes
		Private eventAction As DataRowAction

		''' <summary>
		''' The action comes straight from the base event args, for example Add, Change, Delete or
		''' Commit.
		''' </summary>
		Public Sub New(ByVal row As clsDrEXI_Quotes, ByVal action As DataRowAction)
			MyBase.New()
			Me.eventRow = row
			Me.eventAction = action
		End Sub

		Public ReadOnly Property Row As clsDrEXI_Quotes
			Get
				Return Me.eventRow
			End Get
		End Property

		Public ReadOnly Property Action As DataRowAction
			Get
				Return Me.eventAction
			End Get
		End Property

	End Class

End Class
