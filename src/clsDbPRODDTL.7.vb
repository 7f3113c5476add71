' Reads rows of the PRODDTL table through SqlClient, using one fixed list of columns, and returns
' a single typed row, a typed table or a typed dataset. The filtered methods turn each
' SqlParameter into a WHERE condition: they strip the leading '@' from the parameter name to get
' the column, join the conditions with AND, and then attach the same parameters to the command.
' The sorted methods append an ORDER BY whose text must first pass CheckOrderBy. Each query runs
' on the caller's connection and transaction and disposes its command and adapter. Errors other
' than a thread abort are wrapped in ApplicationException, with the original kept as the inner
' exception.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbPRODDTL

#Region " Read Data From Table "

	''' <summary>
	''' ORDER BY text cannot be passed as a SqlParameter, so this check stands between the caller's
	''' string and the SQL it is concatenated into. Each comma-separated item must be a plain or
	''' bracketed identifier, optionally dotted, optionally followed by ASC or DESC in any case. For
	''' example "[ITEM_CODE] desc, BRANCH_ID" passes. "ITEM_CODE; DROP", "1" and "ITEM_CODE," all
	''' fail; the last fails because the empty item after the comma does not match.
	''' </summary>
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

		Dim strItem As String

		' The sorted methods call this inside their Try blocks, so this exception reaches their
		' callers wrapped in their own ApplicationException.
		If String.IsNullOrEmpty(strOrderBy) Then Throw New ApplicationException("Sort order missing.")

		'Allow only column names with an optional direction
		For Each strItem In strOrderBy.Split(","c)
			' A bracketed part may hold any character except ']', so "[Qty On Hand] ASC" is
			' accepted. Whitespace around each item is allowed, but two names in one item without
			' a comma are rejected.
			If Not Regex.IsMatch(strItem, "^\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\.(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*))*(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
				' The message quotes the whole order string, not only the item that failed.
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
		Next

		' The input is returned unchanged, with its original spacing and case, once every item has
		' matched.
		Return strOrderBy

	End Function

	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
												ByVal stTransaction As SqlClient.SqlTransaction, _
												ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
												As clsDrPRODDTL

		Dim strSelect As String
		Dim spParam As SqlParameter
		Dim lstWhere As Generic.List(Of String) = New Generic.List(Of String)
		Dim drRow As clsDrPRODDTL = Nothing

		Try

			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
			 "[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
			 "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
			 "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
			 "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
			 "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
			 "[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
			 "FROM [PRODDTL]"

			'Build Where Clause
			For Each spParam In aspParams
				'Check Parameter
				If Not spParam.ParameterName.StartsWith("@") Then
					' A name without '@' is rejected before any command exists. Because this
					' happens inside the Try, the caller sees it as the wrapped
					' ApplicationException.
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				Else
					' Trim removes the '@' from both ends, so "@ITEM_CODE" becomes the column
					' "[ITEM_CODE]". The parameter name must therefore equal a PRODDTL column
					' name. Later the same SqlParameter objects are added to this command's
					' collection, and SqlClient refuses a parameter that already belongs to
					' another command. Pass new parameter objects on each call.
					lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] = " & spParam.ParameterName)
				End If
			Next
			'Add where clause
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Add parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					Using dtTable As New clsDtPRODDTL

						'Fill datatable.
						sdaAdaptor.Fill(dtTable)
						' Only the first row is kept when several match, and drRow stays Nothing
						' when none do. Rows(0) is converted to clsDrPRODDTL on assignment, which
						' Option Strict Off allows without an explicit cast.
						If dtTable.Rows.Count > 0 Then drRow = dtTable.Rows(0)

					End Using
				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown as it is, so it is not turned into an
			' ApplicationException like the other errors.
			Throw
		Catch exp As Exception
			' The original exception is passed as the inner exception, so its type and stack trace
			' stay available to the caller.
			Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' Nothing here means no matching row, because real failures leave through the Catch blocks
		' above.
		Return drRow

	End Function

	Overloads Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
													ByVal stTransaction As SqlClient.SqlTransaction, _
													ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
													As clsDrPRODDTL

		Dim strSelect As String
		Dim spParam As SqlParameter
		Dim lstWhere As Generic.List(Of String) = New Generic.List(Of String)
		Dim drRow As clsDrPRODDTL = Nothing

		Try

			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
			  "[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
			  "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
			  "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
			  "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
			  "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
			  "[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
			  "FROM [PRODDTL]"

			'Build Where Clause
			For Each spParam In aspParams
				'Check Parameter
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				Else
					' The choice depends only on the runtime type of Value. Nothing and
					' DBNull.Value are not String, so those parameters fall through to "=".
					If TypeOf spParam.Value Is String Then
						lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] LIKE " & spParam.ParameterName)
					Else
						lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] = " & spParam.ParameterName)
					End If
				End If
			Next
			'Add where clause
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Add parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					Using dtTable As New clsDtPRODDTL

						'Fill datatable.
						sdaAdaptor.Fill(dtTable)
						' As in GetDataRow, the first returned row wins, and with no rows Nothing
						' is returned.
						If dtTable.Rows.Count > 0 Then drRow = dtTable.Rows(0)

					End Using
				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort passes through without being wrapped.
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' Nothing means no row matched the combined LIKE and equality conditions.
		Return drRow

	End Function

	''' <summary>
	''' Loads every row of PRODDTL with no filter and no sort. An empty table gives an empty
	''' clsDtPRODDTL, not Nothing.
	''' </summary>
	Overloads Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
												  ByVal stTransaction As SqlClient.SqlTransaction) _
												  As clsDtPRODDTL

		Dim strSelect As String
		' It is assigned only inside the Using blocks. Any failure leaves through the Catch, so
		' the Return is reached only after Fill has run.
		Dim dtTable As clsDtPRODDTL

		Try

			' Without an ORDER BY, this query leaves the row order to the server.
			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
			  "[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
			  "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
			  "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
			  "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
			  "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
			  "[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
			  "FROM [PRODDTL]"

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					dtTable = New clsDtPRODDTL

					'Fill datatable.
					sdaAdaptor.Fill(dtTable)

				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown without wrapping.
			Throw
		Catch exp As Exception
			' The message carries the original error text, and the original exception is kept as
			' the inner exception.
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' The table is returned to the caller, who from here on owns it.
		Return dtTable

	End Function

	''' <summary>
	''' Loads every row ordered by strOrderBy. The order text is checked while the SQL string is
	''' still being built, so bad text fails before any command is created.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
													  ByVal scConnection As SqlClient.SqlConnection, _
													  ByVal stTransaction As SqlClient.SqlTransaction) _
													  As clsDtPRODDTL

		Dim strSelect As String
		Dim dtTable As clsDtPRODDTL

		Try

			' An empty or invalid strOrderBy makes CheckOrderBy throw here, and the Catch below
			' wraps that error.
			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
			  "[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
			  "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
			  "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
			  "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
			  "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
			  "[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
			  "FROM [PRODDTL] " & _
			  "ORDER BY " & CheckOrderBy(strOrderBy)

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					dtTable = New clsDtPRODDTL

					'Fill datatable.
					sdaAdaptor.Fill(dtTable)

				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown without wrapping.
			Throw
		Catch exp As Exception
			' Order-validation errors and database errors both arrive here and share this prefix.
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' Rows come back in the order given by the validated ORDER BY.
		Return dtTable

	End Function

	''' <summary>
	''' Loads every row whose columns equal all of the parameters, joined with AND. A call with only
	''' a connection and a transaction resolves to the unfiltered overload above, not to this one
	''' with an empty array.
	''' </summary>
	Overloads Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
												  ByVal stTransaction As SqlClient.SqlTransaction, _
												  ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
												  As clsDtPRODDTL

		Dim strSelect As String
		Dim spParam As SqlParameter
		Dim lstWhere As Generic.List(Of String) = New Generic.List(Of String)
		Dim dtTable As clsDtPRODDTL

		Try

			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
			  "[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
			  "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
			  "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
			  "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
			  "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
			  "[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
			  "FROM [PRODDTL]"

			'Build Where Clause
			For Each spParam In aspParams
				'Check Parameter
				If Not spParam.ParameterName.StartsWith("@") Then
					' The check runs for each parameter in turn, so the first name missing its '@'
					' stops the whole call.
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				Else
					' Column and parameter names come from the same string, so "@BRANCH_ID" yields
					' "[BRANCH_ID] = @BRANCH_ID".
					lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] = " & spParam.ParameterName)
				End If
			Next
			'Add where clause
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Add parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					dtTable = New clsDtPRODDTL

					'Fill datatable.
					sdaAdaptor.Fill(dtTable)

				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown without wrapping.
			Throw
		Catch exp As Exception
			' The failure is wrapped, with the original exception kept as inner.
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' The table may be empty when nothing matches; it is never Nothing on this path.
		Return dtTable

	End Function

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
													  ByVal scConnection As SqlClient.SqlConnection, _
													  ByVal stTransaction As SqlClient.SqlTransaction, _
													  ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
													  As clsDtPRODDTL

		Dim strSelect As String
		Dim spParam As SqlParameter
		Dim lstWhere As Generic.List(Of String) = New Generic.List(Of String)
		Dim dtTable As clsDtPRODDTL

		Try

			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
			  "[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
			  "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
			  "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
			  "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
			  "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
			  "[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
			  "FROM [PRODDTL]"

			'Build Where Clause
			For Each spParam In aspParams
				'Check Parameter
				If Not spParam.ParameterName.StartsWith("@") Then
					' The parameter names are checked before the order text, so a bad name is
					' reported even when the order is also invalid.
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				Else
					' Each condition uses plain equality, whatever the parameter's type.
					lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] = " & spParam.ParameterName)
				End If
			Next

			'Add where clause
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")

			'Add Sort
			strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Add parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					dtTable = New clsDtPRODDTL

					'Fill datatable.
					sdaAdaptor.Fill(dtTable)

				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown without wrapping.
			Throw
		Catch exp As Exception
			' Both filter and sort errors arrive here wrapped.
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' The rows are filtered and ordered by the database before they reach the table.
		Return dtTable

	End Function

	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
													  ByVal stTransaction As SqlClient.SqlTransaction, _
													  ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
													  As clsDtPRODDTL

		Dim strSelect As String
		Dim spParam As SqlParameter
		Dim lstWhere As Generic.List(Of String) = New Generic.List(Of String)
		Dim dtTable As clsDtPRODDTL

		Try

			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
			 "[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
			 "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
			 "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
			 "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
			 "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
			 "[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
			 "FROM [PRODDTL]"

			'Build Where Clause
			For Each spParam In aspParams
				'Check Parameter
				If Not spParam.ParameterName.StartsWith("@") Then
					' A missing '@' aborts the call before any SQL runs.
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				Else
					' The test is on the value's runtime type, so a string sent as a number-typed
					' parameter still gets LIKE.
					If TypeOf spParam.Value Is String Then
						' LIKE with a value that has no wildcard acts as a match on the exact
						' text.
						lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] LIKE " & spParam.ParameterName)
					Else
						' Non-string values, including DBNull, are compared with equality.
						lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] = " & spParam.ParameterName)
					End If
				End If
			Next

			'Add where clause
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Add parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					dtTable = New clsDtPRODDTL

					'Fill datatable.
					sdaAdaptor.Fill(dtTable)

				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown without wrapping.
			Throw
		Catch exp As Exception
			' The failure is wrapped, with the original exception kept as inner.
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' The table holds every matching row in server order.
		Return dtTable

	End Function

	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
														  ByVal scConnection As SqlClient.SqlConnection, _
														  ByVal stTransaction As SqlClient.SqlTransaction, _
														  ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
														  As clsDtPRODDTL

		Dim strSelect As String
		Dim spParam As SqlParameter
		Dim lstWhere As Generic.List(Of String) = New Generic.List(Of String)
		Dim dtTable As clsDtPRODDTL

		Try

			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
			 "[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
			 "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
			 "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
			 "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
			 "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
			 "[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
			 "FROM [PRODDTL]"

			'Build Where Clause
			For Each spParam In aspParams
				'Check Parameter
				If Not spParam.ParameterName.StartsWith("@") Then
					' The names are checked before CheckOrderBy runs, so an error for a name
					' without '@' comes first.
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				Else
					' As in the other LIKE methods, only String values switch the operator to
					' LIKE.
					If TypeOf spParam.Value Is String Then
						' Wildcards in the value, such as % and _, take effect here.
						lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] LIKE " & spParam.ParameterName)
					Else
						' Equality is used for every value that is not a string.
						lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & _
					 "] = " & spParam.ParameterName)
					End If
				End If
			Next

			'Add where clause
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")

			'Add Sort
			strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Add parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					dtTable = New clsDtPRODDTL

					'Fill datatable.
					sdaAdaptor.Fill(dtTable)

				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown without wrapping.
			Throw
		Catch exp As Exception
			' Sort-validation errors and query errors are wrapped together here.
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' The rows are filtered by the mixed conditions and sorted by the validated order.
		Return dtTable

	End Function

	''' <summary>
	''' Loads the whole PRODDTL table into a new clsDsPRODDTL. Fill maps the result to the DataTable
	''' named "PRODDTL" in the dataset, creating it if the dataset has none by that name.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
												ByVal stTransaction As SqlClient.SqlTransaction) _
												As clsDsPRODDTL

		Dim strSelect As String
		' The dataset is created inside the Using blocks; on failure the Catch below throws, so
		' the Return never sees it unassigned.
		Dim dsDataSet As clsDsPRODDTL

		Try

			' This is the same column list as the table methods, so the dataset's PRODDTL table
			' receives the same columns.
			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
				"[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
				"[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
				"[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
				"[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
				"[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
				"[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
				"FROM [PRODDTL]"

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					dsDataSet = New clsDsPRODDTL

					'Fill datatable.
					sdaAdaptor.Fill(dsDataSet, "PRODDTL")

				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown without wrapping.
			Throw
		Catch exp As Exception
			' The failure is wrapped, with the original exception kept as inner.
			Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' The caller reads the rows through the dataset's "PRODDTL" table.
		Return dsDataSet

	End Function

	''' <summary>
	''' A dataset version of GetDataTableSort. It loads all rows in the validated order into the
	''' dataset's "PRODDTL" table, and an invalid order fails before the dataset is created.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
													ByVal scConnection As SqlClient.SqlConnection, _
													ByVal stTransaction As SqlClient.SqlTransaction) _
													As clsDsPRODDTL

		Dim strSelect As String
		Dim dsDataSet As clsDsPRODDTL

		Try

			' CheckOrderBy throws here on empty or invalid text, and the Catch below wraps that
			' error.
			strSelect = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], " & _
				"[LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
				"[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
				"[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
				"[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
				"[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], " & _
				"[PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] " & _
				"FROM [PRODDTL] " & _
				"ORDER BY " & CheckOrderBy(strOrderBy)

			'Create Command.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

				'Create Adapter.
				Using sdaAdaptor As New SqlClient.SqlDataAdapter(scCommand)

					'Create dataset and datatable.
					dsDataSet = New clsDsPRODDTL

					'Fill datatable.
					sdaAdaptor.Fill(dsDataSet, "PRODDTL")

				End Using
			End Using
		Catch exp As Threading.ThreadAbortException
			' A thread abort is rethrown without wrapping.
			Throw
		Catch exp As Exception
			' Sort and query errors share this message prefix.
			Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving " & _
			 "data from table ""PRODDTL"": " & _
			 exp.Message, exp)
		End Try

		' The rows in the dataset's "PRODDTL" table keep the order produced by the ORDER BY.
		Return dsDataSet

	End Function

#End Region

End Class
