' Reads, deletes and checks rows of the EXI_Quotes table through SqlClient commands, and builds
' the joined result sets used to list quotes and to export one quote as text. GetRecord and
' GetRecordLike run on a connection and transaction the caller supplies, and turn each named
' parameter into a WHERE condition. The three Delete overloads differ only in whether the
' connection and transaction come from the caller or are opened from g_strConnectionString.
' CheckExistingByRecID, GetQuotes and GetQuotesForTxtExport always open their own connection.
' Failures reach the caller as ApplicationException with the original as the inner exception, and
' the nested typed table keeps its columns in fields that InitVars fills by name.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbEXI_Quotes

#Region " Static Methods "

	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
		Try

			Dim strSQLStatement As String
			Dim asWhereClause As New List(Of String)
			strSQLStatement = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
			For Each spParam As SqlParameter In aspParams
				' The column name is taken from the parameter name, so a name without '@' is
				' refused before any SQL is sent.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				End If
				' Trim removes '@' from both ends of the name, so "@AssetNo" yields the bracketed
				' column [AssetNo].
				asWhereClause.Add("[" + spParam.ParameterName.Trim(New Char() {"@"c}) + "] = " + spParam.ParameterName)
			Next
			If asWhereClause.Count > 0 Then
				strSQLStatement = strSQLStatement + " WHERE " + Join(asWhereClause.ToArray(), " AND ")
			End If

			Using scCmd As SqlCommand = New SqlCommand(strSQLStatement, scConnection, stTransaction)

				' The same parameter objects that named the columns now supply the values, so the
				' names in the SQL text and in the collection match by construction.
				scCmd.Parameters.AddRange(aspParams)

				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCmd)

					GetRecord = New clsDsEXI_Quotes
					' The adapter puts the rows into the table named EXI_Quotes in the new set. It
					' opens and closes the connection itself only if the connection is not already
					' open.
					sdaAdapter.Fill(GetRecord, "EXI_Quotes")
				End Using
			End Using

		Catch tae As System.Threading.ThreadAbortException

			' A thread abort is rethrown as it is, so it is not wrapped in an ApplicationException
			' like other failures.
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbEXI_Quotes.GetRecord: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
		Try

			Dim strSQLStatement As String
			Dim asWhereClause As New List(Of String)
			strSQLStatement = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				End If
				' The choice depends on the runtime type of Value, so a DBNull or Nothing value
				' falls to the "=" branch.
				If TypeOf (spParam.Value) Is String Then
					asWhereClause.Add("[" + spParam.ParameterName.Trim(New Char() {"@"c}) + "] LIKE " + spParam.ParameterName)
				Else
					asWhereClause.Add("[" + spParam.ParameterName.Trim(New Char() {"@"c}) + "] = " + spParam.ParameterName)
				End If
			Next
			If asWhereClause.Count > 0 Then
				strSQLStatement = strSQLStatement + " WHERE " + Join(asWhereClause.ToArray(), " AND ")
			End If

			Using scCmd As SqlCommand = New SqlCommand(strSQLStatement, scConnection, stTransaction)

				scCmd.Parameters.AddRange(aspParams)

				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCmd)

					GetRecordLike = New clsDsEXI_Quotes
					sdaAdapter.Fill(GetRecordLike, "EXI_Quotes")
				End Using
			End Using

		Catch tae As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbEXI_Quotes.GetRecord: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Delete records from the EXI_Quotes table.
	''' </summary>
	Friend Overloads Shared Sub Delete(ByVal guidRecordID As Guid)
		' Opens and closes its own connection, so the delete commits on its own and cannot join a
		' caller's transaction. A RecordID with no matching row deletes nothing and raises no
		' error.
		Try

			Dim strSQLStatement As String = "DELETE FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCmd As SqlCommand = New SqlCommand(strSQLStatement, scConnection)

					scCmd.Parameters.AddWithValue("@RecordID", guidRecordID)

					scCmd.ExecuteNonQuery()

				End Using
				' The Using block would also close the connection, so this explicit Close only
				' makes the order visible.
				scConnection.Close()
			End Using

		Catch tae As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbEXI_Quotes.Delete: Error deleting data from table ""EXI_Quotes"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Uses the caller's connection, which must already be open, and sends the command with no
	''' transaction. When the connection has a pending transaction, the overload that takes the
	''' transaction is the one to call.
	''' </summary>
	Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidRecordID As Guid)
		Try

			Dim strSQLStatement As String = "DELETE FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"
			Using scCmd As SqlCommand = New SqlCommand(strSQLStatement, scConnection)

				scCmd.Parameters.AddWithValue("@RecordID", guidRecordID)

				scCmd.ExecuteNonQuery()

			End Using

		Catch tae As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbEXI_Quotes.Delete: Error deleting data from table ""EXI_Quotes"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Runs the delete inside the caller's transaction, so it is committed or rolled back together
	''' with the caller's other commands on that transaction.
	''' </summary>
	Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid)
		Try

			Dim strSQLStatement As String = "DELETE FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"
			Using scCmd As SqlCommand = New SqlCommand(strSQLStatement, scConnection, stTransaction)

				scCmd.Parameters.AddWithValue("@RecordID", guidRecordID)

				scCmd.ExecuteNonQuery()

			End Using

		Catch tae As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbEXI_Quotes.Delete: Error deleting data from table ""EXI_Quotes"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Counts the rows with the given RecordID on a fresh connection and reports True when the
	''' count is at least one. RecordID is expected to be unique, but a higher count gives the same
	''' True.
	''' </summary>
	Friend Shared Function CheckExistingByRecID(ByVal guidRecID As Guid) As Boolean
		Try

			Dim strSQLStatement As String = "SELECT COUNT([RecordID]) FROM [EXI_Quotes]  WHERE RecordID=@RecordID"
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using SCmd As SqlCommand = New SqlCommand(strSQLStatement, scConnection)

					SCmd.Parameters.Add(New SqlParameter("@RecordID", guidRecID))
					' COUNT always returns one integer row, so ExecuteScalar yields a number and
					' never Nothing, even when no row matches.
					Dim intResult As Integer = CInt(SCmd.ExecuteScalar())
					If intResult > 0 Then
						Return True
					End If
					Return False
				End Using

			End Using
		Catch ex As Exception
			Throw New ApplicationException("clsDbEXI_Quotes.CheckExistingByRecID: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Returns one row per transaction line of each quote flagged IsRivetQuote. The inner joins
	''' leave out quotes with no matching TRANSH header, and lines whose PRODDTL entry is missing.
	''' The column aliases are the headings shown to the user. strPONo must not be Nothing, because
	''' its Length is read; an empty string means no PO filter.
	''' </summary>
	Friend Shared Function GetQuotes(ByVal strPONo As String, ByVal dtFromDate As Date?, ByVal dtToDate As Date?) As DataTable
		Try

			Dim strSQLStatement As String = "SELECT EXI_Quotes.[RecordID], " & _
				"TRANSH.[ORDER_NUMBER] as [F2020 PO#], " & _
				"TRANSH.[Ref2] as [IP ORDER#], " & _
				"EXI_Quotes.[DateEntered] as [PO DATE], " & _
				"EXI_Quotes.[WorkOrderNo] as [F2020 WO#], " & _
				"EXI_Quotes.[AssetNo] as [F2020 ASSET#], " & _
				"PRODDTL.[Item_Code] as [PART#], " & _
				"TRANSL.[DESC] as [PART DESCRIPTION], " & _
				"TRANSL.[QTY], " & _
				"TRANSL.[UNIT_PRICE] as [UNIT COST], " & _
				"TRANSL.[AMOUNT] as [EXTENSION], " & _
				"TRANSH.[Ref1] as [IP INVOICE#] " & _
				"FROM [EXI_Quotes] INNER JOIN TRANSH ON EXI_Quotes.[TransHID] = TRANSH.[ID] " & _
				"INNER JOIN TRANSL ON TRANSH.[ID] = TRANSL.[TRANSH_ID] " & _
				"INNER JOIN PRODDTL ON TRANSL.[PRODDTL_ID] = PRODDTL.[ID] " & _
				"WHERE EXI_Quotes.[IsRivetQuote]=1"


			' The range is applied only when dtFromDate has a value, and has no upper end when
			' dtToDate has none. Both ends are inclusive, so a dtToDate with no time part leaves
			' out rows entered later on that day.
			If dtFromDate IsNot Nothing Then
				strSQLStatement = strSQLStatement & " AND (EXI_Quotes.[DateEntered] >= @FromDate AND (@ToDate IS NULL OR EXI_Quotes.[DateEntered] <= @ToDate))"
			End If
			If strPONo.Length > 0 Then
				' An exact match on the order number; partial PO numbers find nothing.
				strSQLStatement = strSQLStatement & " AND TRANSH.[ORDER_NUMBER]=@PONumber"
			End If
			' Sorting by order number and then work order keeps all lines of one PO together.
			strSQLStatement = strSQLStatement & " ORDER BY TRANSH.[ORDER_NUMBER], EXI_Quotes.[WorkOrderNo]"
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using SCmd As SqlCommand = New SqlCommand(strSQLStatement, scConnection)

					' Parameters are added only for the clauses appended above, so the conditions
					' here must stay in step with those that built the SQL text.
					If strPONo.Length > 0 Then
						SCmd.Parameters.Add(New SqlParameter("@PONumber", strPONo))
					End If
					If dtFromDate IsNot Nothing Then
						SCmd.Parameters.Add(New SqlParameter("@FromDate", dtFromDate))
						' The parameter is typed DateTime and given DBNull when there is no end
						' date, so "@ToDate IS NULL" in the SQL becomes true and drops the upper
						' bound. For example, a FromDate of 1 March with no ToDate returns every
						' quote entered from 1 March on.
						SCmd.Parameters.Add(New SqlParameter("@ToDate", SqlDbType.DateTime)).Value = If(dtToDate.HasValue, CObj(dtToDate.Value), DBNull.Value)
					End If
					Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(SCmd)

						GetQuotes = New DataTable("Quotes")
						' The table is named "Quotes", and its columns are created from the result
						' set, so they carry the aliased headings.
						sdaAdapter.Fill(GetQuotes)

					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Exception
			Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""Quotes"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns the export lines for one quote. The extra inner join to EXI_QuoteDetails drops lines
	''' without a detail row and repeats a line once for each detail row it has. The unit cost is the
	''' line's UNIT_PRICE, as in GetQuotes.
	''' </summary>
	Friend Shared Function GetQuotesForTxtExport(ByVal guidQuoteRecID As Guid) As DataTable
		Try

			' The ServiceCode comes from EXI_QuoteDetails, which is joined by transaction line ID,
			' while the other fields match GetQuotes under export-friendly names.
			Dim strSQLStatement As String = "SELECT EXI_Quotes.[RecordID], " & _
				"TRANSH.[ORDER_NUMBER] as [PONumber], " & _
				"EXI_Quotes.[DateEntered] , " & _
				"EXI_Quotes.[WorkOrderNo], " & _
				"EXI_Quotes.[AssetNo], " & _
				"EXI_QuoteDetails.[ServiceCode], " & _
				"PRODDTL.[Item_Code] as [ItemCode], " & _
				"TRANSL.[DESC] as [ItemDescription], " & _
				"TRANSL.[QTY], " & _
				"TRANSL.[UNIT_PRICE] as [UnitCost], " & _
				"TRANSL.[AMOUNT] as [EXTENSION], " & _
				"TRANSH.[Ref1] as [InvoiceNo] " & _
				"FROM [EXI_Quotes] " & _
				"INNER JOIN TRANSH ON EXI_Quotes.[TransHID] = TRANSH.[ID] " & _
				"INNER JOIN TRANSL ON TRANSH.[ID] = TRANSL.[TRANSH_ID] " & _
				"INNER JOIN EXI_QuoteDetails ON TRANSL.[ID] = EXI_QuoteDetails.[TransLID] " & _
				"INNER JOIN PRODDTL ON TRANSL.[PRODDTL_ID] = PRODDTL.[ID] " & _
				"WHERE EXI_Quotes.[RecordID]=@QuoteRecID " & _
				"ORDER BY TRANSH.[ORDER_NUMBER], EXI_Quotes.[WorkOrderNo]"

			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using SCmd As SqlCommand = New SqlCommand(strSQLStatement, scConnection)

					' A RecordID that matches no quote gives an empty table rather than an error.
					SCmd.Parameters.Add(New SqlParameter("@QuoteRecID", guidQuoteRecID))

					Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(SCmd)

						GetQuotesForTxtExport = New DataTable("Quotes")
						sdaAdapter.Fill(GetQuotesForTxtExport)

					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Exception
			Throw New ApplicationException("clsDbEXI_Quotes.GetQuotesForTxtExport: Error retrieving data from table ""Quotes"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region " clsDtEXI_Quotes Class "

	''' <summary>
	''' Represents the strongly typed DataTable class.
	''' </summary>
	Partial Friend Class clsDtEXI_Quotes
		Inherits TypedTableBase(Of clsDrEXI_Quotes)

#Region " Declarations "
		''' <summary>
		''' Each field caches one column of this table so that the typed properties avoid a lookup
		''' by name. The fields stay Nothing until InitVars runs.
		''' </summary>
		Private m_dcRecordID As DataColumn
		Private m_dcBranchID As DataColumn
		Private m_dcAccountID As DataColumn
		Private m_dcLocation As DataColumn
		Private m_dcSaleManID As DataColumn
		Private m_dcWorkOrderNo As DataColumn
		Private m_dcAssetNo As DataColumn
		Private m_dcSupplierCode As DataColumn
		Private m_dcDateEntered As DataColumn
		Private m_dcTransHID As DataColumn
		Private m_dcSynced As DataColumn
		Private m_dcExported As DataColumn
		Private m_dcIsRivetQuote As DataColumn
#End Region

#Region " Events "
		Public Event EXI_QuotesRowChanging As EXI_QuotesRowChangeEventHandler
		Public Event EXI_QuotesRowChanged As EXI_QuotesRowChangeEventHandler
		Public Event EXI_QuotesRowDeleting As EXI_QuotesRowChangeEventHandler
		Public Event EXI_QuotesRowDeleted As EXI_QuotesRowChangeEventHandler
#End Region

#Region " Constructor "
		Public Sub New()
			MyBase.New()
			' The table name must be EXI_Quotes so that a Fill naming "EXI_Quotes", as in
			' GetRecord, targets this table.
			Me.TableName = "EXI_Quotes"

			Me.BeginInit()
			Me.InitClass()
			Me.EndInit()
		End Sub
		''' <summary>
		''' Copies the name and settings of an existing table. CaseSensitive, Locale and Namespace
		''' are set only where they differ from the owning DataSet, so the others keep inheriting
		''' from it. table.DataSet must not be Nothing, because it is read here.
		''' </summary>
		Friend Sub New(table As DataTable)
			MyBase.New()
			Me.TableName = table.TableName
			If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
				Me.CaseSensitive = table.CaseSensitive
			End If
			If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
				Me.Locale = table.Locale
			End If
			If (table.Namespace <> table.DataSet.Namespace) Then
				Me.Namespace = table.Namespace
			End If
			Me.Prefix = table.Prefix
			Me.MinimumCapacity = table.MinimumCapacity
		End Sub
		Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
			' After deserialization the columns already exist, so only the cached column fields
			' need to be linked to them again.
			Me.InitVars()
		End Sub
#End Region

#Region " Properties "
		Public ReadOnly Property RecordIDColumn() As DataColumn
			Get
				Return m_dcRecordID
			End Get
		End Property
		Public ReadOnly Property BranchIDColumn() As DataColumn
			Get
				Return m_dcBranchID
			End Get
		End Property
		Public ReadOnly Property AccountIDColumn() As DataColumn
			Get
				Return m_dcAccountID
			End Get
		End Property
		Public ReadOnly Property LocationColumn() As DataColumn
			Get
				Return m_dcLocation
			End Get
		End Property
		Public ReadOnly Property SaleManIDColumn() As DataColumn
			Get
				Return m_dcSaleManID
			End Get
		End Property
		Public ReadOnly Property WorkOrderNoColumn() As DataColumn
			Get
				Return m_dcWorkOrderNo
			End Get
		End Property
		Public ReadOnly Property AssetNoColumn() As DataColumn
			Get
				Return m_dcAssetNo
			End Get
		End Property
		Public ReadOnly Property SupplierCodeColumn() As DataColumn
			Get
				Return m_dcSupplierCode
			End Get
		End Property
		Public ReadOnly Property DateEnteredColumn() As DataColumn
			Get
				Return m_dcDateEntered
			End Get
		End Property
		Public ReadOnly Property TransHIDColumn() As DataColumn
			Get
				Return m_dcTransHID
			End Get
		End Property
		Public ReadOnly Property SyncedColumn() As DataColumn
			Get
				Return m_dcSynced
			End Get
		End Property
		Public ReadOnly Property ExportedColumn() As DataColumn
			Get
				Return m_dcExported
			End Get
		End Property
		Public ReadOnly Property IsRivetQuoteColumn() As DataColumn
			Get
				Return m_dcIsRivetQuote
			End Get
		End Property

		''' <summary>
		''' Gives the same number as Rows.Count.
		''' </summary>
		Public ReadOnly Property Count() As Integer
			Get
				Return Me.Rows.Count
			End Get
		End Property

		Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrEXI_Quotes
			Get
				' Throws if index is outside the row range, or if the row there is not a
				' clsDrEXI_Quotes.
				Return DirectCast(Me.Rows(index), clsDrEXI_Quotes)
			End Get
		End Property
#End Region

#Region " Methods "
		Public Overloads Sub AddEXI_QuotesRow(ByVal row As clsDbEXI_Quotes.clsDrEXI_Quotes)
			Me.Rows.Add(row)
		End Sub
		Public Overloads Function AddEXI_QuotesRow(ByVal RecordID As System.Guid, ByVal BranchID As Integer, ByVal AccountID As Integer, ByVal Location As String, ByVal SaleManID As Integer, ByVal WorkOrderNo As String, ByVal AssetNo As String, ByVal SupplierCode As String, ByVal DateEntered As Date, ByVal TransHID As Integer, ByVal Synced As Boolean, ByVal Exported As Boolean, IsRivetQuote As Boolean) As clsDrEXI_Quotes
			Dim rowclsDrEXI_Quotes As clsDrEXI_Quotes = DirectCast(Me.NewRow, clsDrEXI_Quotes)
			' ItemArray assigns by position, so this order must match the order of the table's
			' columns. For example, BranchID lands in the second column only because it is second
			' here.
			Dim columnValuesArray() As Object = New Object() {RecordID, BranchID, AccountID, Location, SaleManID, WorkOrderNo, AssetNo, SupplierCode, DateEntered, TransHID, Synced, Exported, IsRivetQuote}
			rowclsDrEXI_Quotes.ItemArray = columnValuesArray
			Me.Rows.Add(rowclsDrEXI_Quotes)
			Return rowclsDrEXI_Quotes
		End Function

		Public Overrides Function Clone() As DataTable
			' MyBase.Clone builds the copy through CreateInstance, which is why the cast to
			' clsDtEXI_Quotes succeeds.
			Dim cln As clsDtEXI_Quotes = DirectCast(MyBase.Clone, clsDtEXI_Quotes)

			' Without this call, the clone's cached fields would be Nothing and its column
			' properties would return nothing useful.
			cln.InitVars()

			Return cln
		End Function

		Protected Overrides Function CreateInstance() As DataTable
			' Lets the DataTable base class make copies of this derived type rather than a plain
			' DataTable.
			Return New clsDtEXI_Quotes
		End Function

		''' <summary>
		''' Looks up each column by its name. A name that is absent from Columns leaves its field
		''' Nothing instead of raising an error.
		''' </summary>
		Friend Sub InitVars()
			m_dcRecordID = Me.Columns("RecordID")
			m_dcBranchID = Me.Columns("BranchID")
			m_dcAccountID = Me.Columns("AccountID")
			m_dcLocation = Me.Columns("Location")
			m_dcSaleManID = Me.Columns("SaleManID")
			m_dcWorkOrderNo = Me.Columns("WorkOrderNo")
			m_dcAssetNo = Me.Columns("AssetNo")
			m_dcSupplierCode = Me.Columns("SupplierCode")
			m_dcDateEntered = Me.Columns("DateEntered")
			m_dcTransHID = Me.Columns("TransHID")
			m_dcSynced = Me.Columns("Synced")
			m_dcExported = Me.Columns("Exported")
			m_dcIsRivetQuote = Me.Columns("IsRivetQuote")
		End Sub

#End Region

	End Class

#End Region

End Class
