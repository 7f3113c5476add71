Partial Friend NotInheritable Class clsDbIDSYS

	Partial Friend Class clsDrIDSYS
		Inherits System.Data.DataRow
		
		''' <summary>
		''' Every property here follows one pattern. A new counter needs a matching column on
		''' clsDtIDSYS and a pair of accessors written the same way. Each value is a 32-bit Integer,
		''' so the largest identifier it can hold is 2,147,483,647, and one more does not fit.
		''' </summary>
		Public Property SHIFTH_ID() As Integer
			Get
				' The cast has no DBNull check. A field that holds DBNull.Value makes CType throw
				' InvalidCastException rather than return 0. A caller reading a row that may be
				' incomplete has to test IsNull on the column first.
				Return CType(Me(Me.m_dtIDSYS.SHIFTH_IDColumn),Integer)
			End Get
			Set
				' Writing through the DataRow indexer lets the table apply the column's type and
				' constraints and raise its column and row change events. Outside BeginEdit the
				' new value becomes the current version at once, and an unchanged row is marked
				' Modified. The earlier value can then be restored only through RejectChanges,
				' until AcceptChanges is called.
				Me(Me.m_dtIDSYS.SHIFTH_IDColumn) = value
			End Set
		End Property
		
		''' <summary>
		''' TILL_ID and every property after it repeat SHIFTH_ID's getter and setter line for line,
		''' changing only the column object taken from m_dtIDSYS, so the notes spread over the
		''' properties below hold for every counter in this class.
		''' </summary>
		Public Property TILL_ID() As Integer
			Get
				' Indexing by the DataColumn object rather than by a column name skips a name
				' lookup on each read, and it keeps working if ColumnName is later renamed,
				' because the row matches the object itself.
				Return CType(Me(Me.m_dtIDSYS.TILL_IDColumn),Integer)
			End Get
			Set
				' Because value is typed Integer, this setter can never store DBNull; putting a
				' counter back to null has to go through the row indexer directly with
				' DBNull.Value.
				Me(Me.m_dtIDSYS.TILL_IDColumn) = value
			End Set
		End Property
		
		Public Property DEPOSITS_ID() As Integer
			Get
				' The indexer with no version argument reads the Default version. That is the
				' Proposed value while an edit begun with BeginEdit is open, and the Current value
				' otherwise, so a read right after a write inside an edit already returns the new
				' number.
				Return CType(Me(Me.m_dtIDSYS.DEPOSITS_IDColumn),Integer)
			End Get
			Set
				' Inside BeginEdit the write goes only to the Proposed version. CancelEdit drops
				' it and the old number reads back again, while EndEdit commits it.
				Me(Me.m_dtIDSYS.DEPOSITS_IDColumn) = value
			End Set
		End Property
		
		Public Property ECMAKE_ID() As Integer
			Get
				' A row deleted after it was accepted has no Current version, so this read throws
				' DeletedRowInaccessibleException. Its last value is still reachable as Me(column,
				' DataRowVersion.Original) until AcceptChanges removes the row.
				Return CType(Me(Me.m_dtIDSYS.ECMAKE_IDColumn),Integer)
			End Get
			Set
				' Writing to a Deleted row also throws DeletedRowInaccessibleException, and the
				' row stays deleted; RejectChanges has to undo the delete before any counter can
				' be set.
				Me(Me.m_dtIDSYS.ECMAKE_IDColumn) = value
			End Set
		End Property
		
		Public Property ECMODEL_ID() As Integer
			Get
				' CType on the Object from the indexer unboxes a stored Int32 directly. Were the
				' column to hold a wider numeric type, VB would convert it with overflow checking,
				' so a Long of 3,000,000,000 would raise OverflowException.
				Return CType(Me(Me.m_dtIDSYS.ECMODEL_IDColumn),Integer)
			End Get
			Set
				' The table converts value to the column's DataType before storing it. Were that
				' type narrower than Integer, such as Int16, writing 40000 would fail with
				' ArgumentException and leave the field unchanged.
				Me(Me.m_dtIDSYS.ECMODEL_IDColumn) = value
			End Set
		End Property
		
		Public Property ECGROUP_ID() As Integer
			Get
				' Reading never changes RowState. Only the setter moves an Unchanged row to
				' Modified, so a caller may inspect any counter without the row appearing in
				' GetChanges.
				Return CType(Me(Me.m_dtIDSYS.ECGROUP_IDColumn),Integer)
			End Get
			Set
				' On an Added row the setter leaves RowState as Added, because the row has no
				' Original version yet. RejectChanges on such a row takes it out of the table
				' rather than restoring a number.
				Me(Me.m_dtIDSYS.ECGROUP_IDColumn) = value
			End Set
		End Property
		
		Public Property ECITEM_ID() As Integer
			Get
				' A row made by NewRow but not yet added starts with each column's DefaultValue,
				' which is DBNull unless the table sets another, so a fresh row's counters cannot
				' be read before they are set.
				Return CType(Me(Me.m_dtIDSYS.ECITEM_IDColumn),Integer)
			End Get
			Set
				' Writing to a Detached row changes its values without any RowState change; the
				' row becomes Added only when it is put into the table's Rows collection.
				Me(Me.m_dtIDSYS.ECITEM_IDColumn) = value
			End Set
		End Property
		
		Public Property ORDERH_ID() As Integer
			Get
				' A counter read and written as two steps, as in row.X = row.X + 1, is not atomic.
				' Two callers that both read 10 would both write 11 and hand out the same number
				' unless their calls are serialized, since DataTable supports concurrent reads but
				' not concurrent writes.
				Return CType(Me(Me.m_dtIDSYS.ORDERH_IDColumn),Integer)
			End Get
			Set
				' With VB's default integer overflow checks, row.X + 1 on a stored 2,147,483,647
				' raises OverflowException before this setter is reached, so the stored number
				' stays at the maximum.
				Me(Me.m_dtIDSYS.ORDERH_IDColumn) = value
			End Set
		End Property
		
		Public Property ORDERL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.ORDERL_IDColumn),Integer)
			End Get
			Set
				' An exception thrown by a ColumnChanging handler on the table propagates out of
				' this setter before the new value is stored, so such a handler can refuse a
				' counter change.
				Me(Me.m_dtIDSYS.ORDERL_IDColumn) = value
			End Set
		End Property
		
		Public Property TAXTYPE_ID() As Integer
			Get
				' If a UniqueConstraint covers this column, a write that duplicates another row's
				' number raises ConstraintException when constraints are enforced. Inside
				' BeginEdit the check waits until EndEdit.
				Return CType(Me(Me.m_dtIDSYS.TAXTYPE_IDColumn),Integer)
			End Get
			Set
				' After AcceptChanges the current values become the Original version. A later
				' RejectChanges then returns to the number as it stood at that acceptance, not to
				' the one first loaded.
				Me(Me.m_dtIDSYS.TAXTYPE_IDColumn) = value
			End Set
		End Property
		
		Public Property COMPANY_ID() As Integer
			Get
				' For a Modified row the earlier number is still available as Me(column,
				' DataRowVersion.Original). For example, with 40 accepted and two later writes
				' reaching 42, this getter reads 42 while Original still reads 40.
				Return CType(Me(Me.m_dtIDSYS.COMPANY_IDColumn),Integer)
			End Get
			Set
				' The first write to an Unchanged row marks it Modified; further writes to any
				' counter on the same row only replace Current values and leave the state
				' Modified.
				Me(Me.m_dtIDSYS.COMPANY_IDColumn) = value
			End Set
		End Property
		
		Public Property BRANCH_ID() As Integer
			Get
				' If the column object no longer belongs to this row's table, for example after it
				' was removed from Columns, indexing with it throws ArgumentException instead of
				' returning a value.
				Return CType(Me(Me.m_dtIDSYS.BRANCH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.BRANCH_IDColumn) = value
			End Set
		End Property
		
		Public Property ACCOUNT_ID() As Integer
			Get
				' The getter returns the number by value, so changing the returned Integer never
				' touches the row; only the setter writes back.
				Return CType(Me(Me.m_dtIDSYS.ACCOUNT_IDColumn),Integer)
			End Get
			Set
				' The setter has no range check of its own. Zero and negative numbers are stored
				' like any other, subject only to whatever constraints the column carries.
				Me(Me.m_dtIDSYS.ACCOUNT_IDColumn) = value
			End Set
		End Property
		
		Public Property CONTACT_ID() As Integer
			Get
				' A DataView over this table updates as soon as a write outside an edit changes a
				' column it sorts or filters on, so a row can move or drop out of a view keyed on
				' this counter.
				Return CType(Me(Me.m_dtIDSYS.CONTACT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.CONTACT_IDColumn) = value
			End Set
		End Property
		
		Public Property MATRIXH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.MATRIXH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.MATRIXH_IDColumn) = value
			End Set
		End Property
		
		Public Property MATRIXI_ID() As Integer
			Get
				' HasVersion(DataRowVersion.Proposed) shows whether an edit is open. While one is,
				' Me(column, DataRowVersion.Current) still gives the pre-edit number, while this
				' getter gives the proposed one.
				Return CType(Me(Me.m_dtIDSYS.MATRIXI_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.MATRIXI_IDColumn) = value
			End Set
		End Property
		
		Public Property ACMATRIX_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.ACMATRIX_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.ACMATRIX_IDColumn) = value
			End Set
		End Property
		
		Public Property GLCHART_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.GLCHART_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.GLCHART_IDColumn) = value
			End Set
		End Property
		
		Public Property GLTRAN_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.GLTRAN_IDColumn),Integer)
			End Get
			Set
				' GetChanges(DataRowState.Modified) picks up the row once any setter here has run,
				' and stops returning it after AcceptChanges.
				Me(Me.m_dtIDSYS.GLTRAN_IDColumn) = value
			End Set
		End Property
		
		Public Property STDJNLG_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.STDJNLG_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.STDJNLG_IDColumn) = value
			End Set
		End Property
		
		Public Property STDJNLH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.STDJNLH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.STDJNLH_IDColumn) = value
			End Set
		End Property
		
		Public Property STDJNL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.STDJNL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.STDJNL_IDColumn) = value
			End Set
		End Property
		
		Public Property TRANSB_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.TRANSB_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.TRANSB_IDColumn) = value
			End Set
		End Property
		
		Public Property TRANSH_ID() As Integer
			Get
				' Nothing is cached between calls. Each read goes back to the row's storage, so
				' two reads can differ when a write happens between them.
				Return CType(Me(Me.m_dtIDSYS.TRANSH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.TRANSH_IDColumn) = value
			End Set
		End Property
		
		Public Property TRANSL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.TRANSL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.TRANSL_IDColumn) = value
			End Set
		End Property
		
		Public Property JOURNALH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.JOURNALH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.JOURNALH_IDColumn) = value
			End Set
		End Property
		
		Public Property JOURNAL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.JOURNAL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.JOURNAL_IDColumn) = value
			End Set
		End Property
		
		Public Property GLGROUP_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.GLGROUP_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.GLGROUP_IDColumn) = value
			End Set
		End Property
		
		Public Property DEPT_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.DEPT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.DEPT_IDColumn) = value
			End Set
		End Property
		
		Public Property FRANCHIS_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.FRANCHIS_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.FRANCHIS_IDColumn) = value
			End Set
		End Property
		
		Public Property BANK_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.BANK_IDColumn),Integer)
			End Get
			Set
				' A write is seen at once by every holder of the same row object, because the row
				' keeps one set of values rather than a copy per reader.
				Me(Me.m_dtIDSYS.BANK_IDColumn) = value
			End Set
		End Property
		
		Public Property BANK_FEE_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.BANK_FEE_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.BANK_FEE_IDColumn) = value
			End Set
		End Property
		
		Public Property BANRECH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.BANRECH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.BANRECH_IDColumn) = value
			End Set
		End Property
		
		Public Property BANKRECL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.BANKRECL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.BANKRECL_IDColumn) = value
			End Set
		End Property
		
		Public Property VEHICLE_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.VEHICLE_IDColumn),Integer)
			End Get
			Set
				' Each counter lives in its own column, so writing one leaves all the others
				' untouched. Updating several together inside BeginEdit and EndEdit runs the
				' column events per write but raises RowChanged only once at EndEdit.
				Me(Me.m_dtIDSYS.VEHICLE_IDColumn) = value
			End Set
		End Property
		
		Public Property PLGROUP_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PLGROUP_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PLGROUP_IDColumn) = value
			End Set
		End Property
		
		Public Property CHQ_DEP_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.CHQ_DEP_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.CHQ_DEP_IDColumn) = value
			End Set
		End Property
		
		Public Property ACGROUP_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.ACGROUP_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.ACGROUP_IDColumn) = value
			End Set
		End Property
		
		Public Property ACAREA_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.ACAREA_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.ACAREA_IDColumn) = value
			End Set
		End Property
		
		Public Property COURIER_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.COURIER_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.COURIER_IDColumn) = value
			End Set
		End Property
		
		Public Property MESSAGES_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.MESSAGES_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.MESSAGES_IDColumn) = value
			End Set
		End Property
		
		Public Property BANK_DEP_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.BANK_DEP_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.BANK_DEP_IDColumn) = value
			End Set
		End Property
		
		Public Property BANKRECO_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.BANKRECO_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.BANKRECO_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYEE_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYEE_IDColumn),Integer)
			End Get
			Set
				' Setting a counter does not clear RowError or column errors on the row; HasErrors
				' keeps whatever state it had before the write.
				Me(Me.m_dtIDSYS.PAYEE_IDColumn) = value
			End Set
		End Property
		
		Public Property SALETYPE_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.SALETYPE_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.SALETYPE_IDColumn) = value
			End Set
		End Property
		
		Public Property MECHANIC_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.MECHANIC_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.MECHANIC_IDColumn) = value
			End Set
		End Property
		
		Public Property KIT_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.KIT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.KIT_IDColumn) = value
			End Set
		End Property
		
		Public Property SHOCK_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.SHOCK_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.SHOCK_IDColumn) = value
			End Set
		End Property
		
		Public Property VEHGROUP_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.VEHGROUP_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.VEHGROUP_IDColumn) = value
			End Set
		End Property
		
		Public Property GSTTRANS_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.GSTTRANS_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.GSTTRANS_IDColumn) = value
			End Set
		End Property
		
		Public Property FORMS_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.FORMS_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.FORMS_IDColumn) = value
			End Set
		End Property
		
		Public Property VHQUOTE_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.VHQUOTE_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.VHQUOTE_IDColumn) = value
			End Set
		End Property
		
		Public Property VHQUOTEL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.VHQUOTEL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.VHQUOTEL_IDColumn) = value
			End Set
		End Property
		
		Public Property IMPORT_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.IMPORT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.IMPORT_IDColumn) = value
			End Set
		End Property
		
		Public Property ORDERNUM_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.ORDERNUM_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.ORDERNUM_IDColumn) = value
			End Set
		End Property
		
		Public Property FACTORY_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.FACTORY_IDColumn),Integer)
			End Get
			Set
				' During an open edit, RejectChanges also cancels the pending Proposed value
				' before rolling back to Original, so both a pending and a committed write to this
				' counter are undone by one call.
				Me(Me.m_dtIDSYS.FACTORY_IDColumn) = value
			End Set
		End Property
		
		Public Property ACSEARCH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.ACSEARCH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.ACSEARCH_IDColumn) = value
			End Set
		End Property
		
		Public Property HOLDENVIN_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.HOLDENVIN_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.HOLDENVIN_IDColumn) = value
			End Set
		End Property
		
		Public Property VEHSHEDH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.VEHSHEDH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.VEHSHEDH_IDColumn) = value
			End Set
		End Property
		
		Public Property VEHSHEDL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.VEHSHEDL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.VEHSHEDL_IDColumn) = value
			End Set
		End Property
		
		Public Property PRODDTL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PRODDTL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PRODDTL_IDColumn) = value
			End Set
		End Property
		
		Public Property CRYSTAL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.CRYSTAL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.CRYSTAL_IDColumn) = value
			End Set
		End Property
		
		Public Property VEHDATES_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.VEHDATES_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.VEHDATES_IDColumn) = value
			End Set
		End Property
		
		''' <summary>
		''' The lowercase spelling differs from the other counters only in case. VB ignores case
		''' when binding identifiers, so CODES_ID in VB callers resolves to this same property and
		''' to codes_idColumn.
		''' </summary>
		Public Property codes_id() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.codes_idColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.codes_idColumn) = value
			End Set
		End Property
		
		Public Property BRANCHH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.BRANCHH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.BRANCHH_IDColumn) = value
			End Set
		End Property
		
		Public Property BRANCHL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.BRANCHL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.BRANCHL_IDColumn) = value
			End Set
		End Property
		
		Public Property WRECKH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.WRECKH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.WRECKH_IDColumn) = value
			End Set
		End Property
		
		Public Property WRECKL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.WRECKL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.WRECKL_IDColumn) = value
			End Set
		End Property
		
		Public Property WRECKTRH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.WRECKTRH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.WRECKTRH_IDColumn) = value
			End Set
		End Property
		
		Public Property WRECKTRL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.WRECKTRL_IDColumn),Integer)
			End Get
			Set
				' A write here raises ColumnChanged with the column and the proposed number, and a
				' handler reading this getter from inside ColumnChanging still sees the old one.
				Me(Me.m_dtIDSYS.WRECKTRL_IDColumn) = value
			End Set
		End Property
		
		Public Property GLDISSEC_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.GLDISSEC_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.GLDISSEC_IDColumn) = value
			End Set
		End Property
		
		Public Property PROSPECT_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PROSPECT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PROSPECT_IDColumn) = value
			End Set
		End Property
		
		Public Property PROSCALL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PROSCALL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PROSCALL_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYNAME_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYNAME_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYNAME_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYDEDUC_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYDEDUC_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYDEDUC_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYSUPER_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYSUPER_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYSUPER_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYENT_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYENT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYENT_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYWAGES_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYWAGES_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYWAGES_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYSUPSE_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYSUPSE_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYSUPSE_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYROLLH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYROLLH_IDColumn),Integer)
			End Get
			Set
				' Negative numbers pass through both accessors unchanged. For example, -1 written
				' here reads back as -1, unless a constraint on the column refuses it.
				Me(Me.m_dtIDSYS.PAYROLLH_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYROLLL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYROLLL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYROLLL_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYROLLI_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYROLLI_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYROLLI_IDColumn) = value
			End Set
		End Property
		
		Public Property WARRANTH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.WARRANTH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.WARRANTH_IDColumn) = value
			End Set
		End Property
		
		Public Property SUPPORT_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.SUPPORT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.SUPPORT_IDColumn) = value
			End Set
		End Property
		
		Public Property SUPPEVNT_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.SUPPEVNT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.SUPPEVNT_IDColumn) = value
			End Set
		End Property
		
		Public Property SUPSOLN_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.SUPSOLN_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.SUPSOLN_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYWORK_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYWORK_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYWORK_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYHOUR_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYHOUR_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYHOUR_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYAUTHH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYAUTHH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYAUTHH_IDColumn) = value
			End Set
		End Property
		
		Public Property PAYAUTHL_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PAYAUTHL_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PAYAUTHL_IDColumn) = value
			End Set
		End Property
		
		Public Property PRODCAT_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.PRODCAT_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtIDSYS.PRODCAT_IDColumn) = value
			End Set
		End Property
		
		Public Property VML_ID() As Integer
			Get
				Return CType(Me(Me.m_dtIDSYS.VML_IDColumn),Integer)
			End Get
			Set
				' Neither AcceptChanges nor RejectChanges is called by these accessors, so when a
				' written counter becomes the row's Original value is left to the caller.
				Me(Me.m_dtIDSYS.VML_IDColumn) = value
			End Set
		End Property
		
	End Class
	
	''' <summary>
	''' Event data for row change notifications on the IDSYS table. The row and the action are
	''' stored in private fields set only by the constructor and exposed read-only. A handler
	''' therefore cannot change which row or action it was given.
	''' </summary>
	Friend Class clsDtIDSYSRowChangeEventArgs
		Inherits System.EventArgs
		
		''' <summary>
		''' Holds a reference to the row, not a snapshot of its values. A handler reading counters
		''' through Row sees what the row holds at that moment, including writes made after the
		''' event was raised.
		''' </summary>
		Private eventRow As clsDrIDSYS
		
		''' <summary>
		''' DataRowAction is a flags enumeration, so a stored value could combine members; a handler
		''' comparing with = rather than testing bits would miss a combined value.
		''' </summary>
		Private eventAction As System.Data.DataRowAction
		
		''' <summary>
		''' No argument is checked. A row of Nothing is stored as given and handed back unchanged by
		''' Row.
		''' </summary>
		Public Sub New(ByVal row As clsDrIDSYS, ByVal action As System.Data.DataRowAction)
			' EventArgs' own constructor takes no arguments and sets no state, so all of the
			' event's data comes from the two assignments that follow.
			MyBase.New
			Me.eventRow = row
			Me.eventAction = action
		End Sub
		
		''' <summary>
		''' Typed as clsDrIDSYS rather than DataRow, so a handler reaches SHIFTH_ID and the other
		''' counters without a cast.
		''' </summary>
		Public ReadOnly Property Row() As clsDrIDSYS
			Get
				Return Me.eventRow
			End Get
		End Property
		
		''' <summary>
		''' DataRowAction tells a handler what happened to the row, such as Add, Change, Delete or
		''' Commit, or Nothing when no change was made.
		''' </summary>
		Public ReadOnly Property Action() As System.Data.DataRowAction
			Get
				Return Me.eventAction
			End Get
		End Property
	End Class
End Class
