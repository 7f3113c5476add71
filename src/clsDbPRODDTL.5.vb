' Runs SELECT queries against the PRODDTL table and returns the results as the typed dataset,
' table or single row classes clsDsPRODDTL, clsDtPRODDTL and clsDrPRODDTL. Each method builds the
' same fixed column list, then optionally adds a WHERE clause from the SqlParameters it is given
' and an ORDER BY clause from a caller string. Each parameter name, minus its leading '@', is used
' as the column name, and the filters are joined with AND. The "Like" variants compare
' string-valued parameters with LIKE instead of equality. GetRecord and GetRecordLike open their
' own connection from g_strConnectionString, while the rest run on a connection the caller
' supplies. Every method wraps failures in an ApplicationException but lets ThreadAbortException
' pass through unchanged.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODDTL

#Region " Select Queries "

	''' <summary>
	''' Returns a new clsDsPRODDTL whose "PRODDTL" table holds every row matching all the given
	''' parameters by equality. It opens and closes its own connection, so callers need no
	''' connection of their own. With no parameters there is no WHERE clause, and every row of the
	''' table is returned.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
		Try
			Dim sbCommandText As String
			Dim aspParam As SqlParameter
			Dim slFilters As New List(Of String)

			' This column list is repeated verbatim in every method of this class. A column added
			' to or removed from one query must be changed in all of them, or the methods will
			' fill differently shaped tables.
			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			' Figure the specified filters.
			For Each aspParam In aspParams
				' The parameter name serves both as the SQL placeholder and, once stripped of '@',
				' as the column name. A name without '@' could not be bound by SqlClient, so it is
				' rejected here before any SQL is sent.
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If
				' Trim removes '@' characters from both ends of the name. For example,
				' "@PRODUCT_ID" becomes the filter "[PRODUCT_ID] = @PRODUCT_ID". The name must
				' therefore match a PRODDTL column exactly, or the server reports an invalid
				' column.
				slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] = " & aspParam.ParameterName)
			Next

			' Specify the filter when there are filters defined.
			If slFilters.Count > 0 Then
				' For two parameters named @COMPANY_ID and @BRANCH_ID, this appends " WHERE
				' [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID". Filters are always
				' combined with AND, never with OR.
				sbCommandText &= " WHERE " & Join(slFilters.ToArray, " AND ")
			End If

			' The connection is disposed when the Using block ends, even if Fill throws, so it is
			' never left open.
			Using cnConnection As New SqlConnection(g_strConnectionString)
				cnConnection.Open()
				Using cmCommand As New SqlCommand(sbCommandText, cnConnection)
					' The same parameter objects the caller passed are attached here, and their
					' names match the placeholders written into the WHERE clause.
					cmCommand.Parameters.AddRange(aspParams)
					Using cmAdapter As New SqlDataAdapter(cmCommand)
						GetRecord = New clsDsPRODDTL
						' Rows are loaded into the table named "PRODDTL" inside the dataset.
						' Callers must therefore read that table by this name.
						cmAdapter.Fill(GetRecord, "PRODDTL")
					End Using
				End Using
				cnConnection.Close()
			End Using
		Catch tx As System.Threading.ThreadAbortException
			' A ThreadAbortException is rethrown as it is, so the general handler below does not
			' wrap it in an ApplicationException.
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException, and its message is copied into the
			' new text so the failing method and table show up in logs.
			Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
		Try
			Dim sbCommandText As String
			Dim aspParam As SqlParameter
			Dim slFilters As New List(Of String)

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			' Figure the specified filters.
			For Each aspParam In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If
				' The choice is made on the run-time type of Value. A string uses LIKE, while
				' numbers, dates, DBNull or Nothing fall through to "=". For example, @BRANCH_ID =
				' 3 gives "[BRANCH_ID] = @BRANCH_ID".
				If TypeOf aspParam.Value Is String Then
					slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] LIKE " & aspParam.ParameterName)
				Else
					slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] = " & aspParam.ParameterName)
				End If
			Next

			' Specify the filter when there are filters defined.
			If slFilters.Count > 0 Then
				sbCommandText &= " WHERE " & Join(slFilters.ToArray, " AND ")
			End If

			Using cnConnection As New SqlConnection(g_strConnectionString)
				cnConnection.Open()
				Using cmCommand As New SqlCommand(sbCommandText, cnConnection)
					cmCommand.Parameters.AddRange(aspParams)
					Using cmAdapter As New SqlDataAdapter(cmCommand)
						' A new dataset is created for each call, so results never mix with those
						' of earlier calls.
						GetRecordLike = New clsDsPRODDTL
						cmAdapter.Fill(GetRecordLike, "PRODDTL")
					End Using
				End Using
				cnConnection.Close()
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Runs the unfiltered query on the caller's connection and returns only the first row read, or
	''' Nothing when the table is empty. The query has no ORDER BY, so the server decides which row
	''' comes first.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrPRODDTL
		' The result is preset to Nothing, so an empty result set returns Nothing rather than
		' raising an error. Callers must test for Nothing.
		GetDataRow = Nothing
		Try
			Dim sbCommandText As String

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			' The caller owns this connection, and it is neither opened nor closed here.
			' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards, and it
			' leaves an already open one open, so this works either way.
			Using cmCommand As New SqlCommand(sbCommandText, scConnection)
				Using cmAdapter As New SqlDataAdapter(cmCommand)
					' The table lives only inside this block, but the row returned from it still
					' belongs to it through its Table property.
					Using dtPRODDTL As New clsDtPRODDTL
						cmAdapter.Fill(dtPRODDTL)

						If dtPRODDTL.Rows.Count > 0 Then
							' Rows(0) is typed as DataRow. Assigning it to the clsDrPRODDTL result
							' relies on the typed table creating rows of that class, and the
							' conversion is checked at run time.
							GetDataRow = dtPRODDTL.Rows(0)
						End If
					End Using
				End Using
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Filtered form of GetDataRow on the caller's connection. It builds an equality WHERE clause
	''' from the parameters and returns the first matching row, or Nothing when none match. With no
	''' parameters it behaves like the overload above.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrPRODDTL
		GetDataRow = Nothing
		Try
			Dim sbCommandText As String
			Dim aspParam As SqlParameter
			Dim slFilters As New List(Of String)

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			' Figure the specified filters.
			For Each aspParam In aspParams
				' The same '@' rule as in GetRecord applies, and it is checked before any SQL is
				' sent to the server.
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If
				slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] = " & aspParam.ParameterName)
			Next

			' Specify the filter when there are filters defined.
			If slFilters.Count > 0 Then
				sbCommandText &= " WHERE " & Join(slFilters.ToArray, " AND ")
			End If

			Using cmCommand As New SqlCommand(sbCommandText, scConnection)
				' Placeholders in the WHERE clause are resolved by name against these parameters,
				' so each name added to the text has a matching value.
				cmCommand.Parameters.AddRange(aspParams)
				Using cmAdapter As New SqlDataAdapter(cmCommand)
					Using dtPRODDTL As New clsDtPRODDTL
						cmAdapter.Fill(dtPRODDTL)

						If dtPRODDTL.Rows.Count > 0 Then
							GetDataRow = dtPRODDTL.Rows(0)
						End If
					End Using
				End Using
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns the first row matching the filters, where string-valued parameters use LIKE and all
	''' others use equality. It returns Nothing when nothing matches. Because several rows may match
	''' a wildcard, callers get only one of them, chosen by the server's row order.
	''' </summary>
	Friend Overloads Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrPRODDTL
		GetDataRowLike = Nothing
		Try
			Dim sbCommandText As String
			Dim aspParam As SqlParameter
			Dim slFilters As New List(Of String)

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			' Figure the specified filters.
			For Each aspParam In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If
				' For example, @ITEM_CODE = "12%" together with @BRANCH_ID = 1 gives "[ITEM_CODE]
				' LIKE @ITEM_CODE AND [BRANCH_ID] = @BRANCH_ID".
				If TypeOf aspParam.Value Is String Then
					slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] LIKE " & aspParam.ParameterName)
				Else
					slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] = " & aspParam.ParameterName)
				End If
			Next

			' Specify the filter when there are filters defined.
			If slFilters.Count > 0 Then
				sbCommandText &= " WHERE " & Join(slFilters.ToArray, " AND ")
			End If

			Using cmCommand As New SqlCommand(sbCommandText, scConnection)
				cmCommand.Parameters.AddRange(aspParams)
				Using cmAdapter As New SqlDataAdapter(cmCommand)
					Using dtPRODDTL As New clsDtPRODDTL
						cmAdapter.Fill(dtPRODDTL)

						If dtPRODDTL.Rows.Count > 0 Then
							GetDataRowLike = dtPRODDTL.Rows(0)
						End If
					End Using
				End Using
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns every row of PRODDTL in a new clsDtPRODDTL, using the caller's connection. An empty
	''' table gives an empty clsDtPRODDTL, not Nothing.
	''' </summary>
	Friend Overloads Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtPRODDTL
		Try
			Dim sbCommandText As String

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			Using cmCommand As New SqlCommand(sbCommandText, scConnection)
				Using cmAdapter As New SqlDataAdapter(cmCommand)
					' The result table is created before Fill. If Fill fails, the exception is
					' wrapped below and nothing is returned.
					GetDataTable = New clsDtPRODDTL
					cmAdapter.Fill(GetDataTable)
				End Using
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns every row, sorted by strOrderBy. That string is appended as raw SQL text after ORDER
	''' BY, because a column list cannot be passed as a parameter. It must be a valid sort list such
	''' as "[PRODUCT_ID], [BRANCH_ID] DESC", and an empty string produces a server syntax error.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtPRODDTL
		Try
			Dim sbCommandText As String

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL] ORDER BY " & strOrderBy
			' The sorted query runs on the caller's connection, with the same open and close
			' behaviour of Fill as in GetDataRow.
			Using cmCommand As New SqlCommand(sbCommandText, scConnection)
				Using cmAdapter As New SqlDataAdapter(cmCommand)
					GetDataTableSort = New clsDtPRODDTL
					cmAdapter.Fill(GetDataTableSort)
				End Using
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns all rows matching every parameter by equality, in a new clsDtPRODDTL, using the
	''' caller's connection. When no parameters are given, the WHERE clause is left out and the
	''' whole table is returned.
	''' </summary>
	Friend Overloads Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODDTL
		Try
			Dim sbCommandText As String
			Dim aspParam As SqlParameter
			Dim slFilters As New List(Of String)

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			' Figure the specified filters.
			For Each aspParam In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If
				slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] = " & aspParam.ParameterName)
			Next

			' Specify the filter when there are filters defined.
			If slFilters.Count > 0 Then
				' Same result as the "&=" form in the other methods: the WHERE clause is added
				' only when at least one filter exists.
				sbCommandText = sbCommandText & " WHERE " & Join(slFilters.ToArray, " AND ")
			End If

			Using cmCommand As New SqlCommand(sbCommandText, scConnection)
				cmCommand.Parameters.AddRange(aspParams)
				Using cmAdapter As New SqlDataAdapter(cmCommand)
					' An empty match still yields an empty table rather than Nothing, so callers
					' can check Rows.Count directly.
					GetDataTable = New clsDtPRODDTL
					cmAdapter.Fill(GetDataTable)
				End Using
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' Combines the equality filters of GetDataTable with the raw ORDER BY text of the unfiltered
	''' GetDataTableSort. Note that strOrderBy comes first in the signature, before the connection
	''' and the parameters.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODDTL
		Try
			Dim sbCommandText As String
			Dim aspParam As SqlParameter
			Dim slFilters As New List(Of String)

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			' Figure the specified filters.
			For Each aspParam In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If
				slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] = " & aspParam.ParameterName)
			Next

			' Specify the filter when there are filters defined.
			If slFilters.Count > 0 Then
				sbCommandText &= " WHERE " & Join(slFilters.ToArray, " AND ")
			End If
			' ORDER BY is appended after the optional WHERE clause, because SQL requires that
			' order. Adding it before the filters would make the statement invalid. For example,
			' one filter on @COMPANY_ID with "[ID]" gives "... WHERE [COMPANY_ID] = @COMPANY_ID
			' ORDER BY [ID]".
			sbCommandText &= " ORDER BY " & strOrderBy
			Using cmCommand As New SqlCommand(sbCommandText, scConnection)
				cmCommand.Parameters.AddRange(aspParams)
				Using cmAdapter As New SqlDataAdapter(cmCommand)
					GetDataTableSort = New clsDtPRODDTL
					cmAdapter.Fill(GetDataTableSort)
				End Using
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns all rows matching the filters, with LIKE for string-valued parameters and equality
	''' for the rest, in a new clsDtPRODDTL on the caller's connection. It has no ORDER BY, so the
	''' row order is left to the server.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODDTL
		Try
			Dim sbCommandText As String
			Dim aspParam As SqlParameter
			Dim slFilters As New List(Of String)

			sbCommandText = "" & _
			 "SELECT" & _
			 " [RECNUM]" & _
			 ", [COMPANY_ID]" & _
			 ", [BRANCH_ID]" & _
			 ", [ID]" & _
			 ", [PRODUCT_ID]" & _
			 ", [ITEM_CODE]" & _
			 ", [LOCATION1]" & _
			 ", [LOCATION2]" & _
			 ", [RETAIL_PRICE]" & _
			 ", [AVERAGE_COST]" & _
			 ", [LAST_COST]" & _
			 ", [CURRENT_COST]" & _
			 ", [DONT_REORDER]" & _
			 ", [WEEKS_COVER]" & _
			 ", [MAXIMUM]" & _
			 ", [MINIMUM]" & _
			 ", [LAST_PRICE_UPD]" & _
			 ", [QTY_ON_HAND]" & _
			 ", [QTY_IN_KITS]" & _
			 ", [QTY_ON_ORDER]" & _
			 ", [QTY_RESERVED]" & _
			 ", [QTY_PRE_SOLD]" & _
			 ", [QTY_ON_LAYBY]" & _
			 ", [QTY_DEL_DOCKET]" & _
			 ", [QTY_STOCKTAKE]" & _
			 ", [STAKE_COUNTED]" & _
			 ", [PRICE2]" & _
			 ", [PRICE3]" & _
			 ", [PRICE4]" & _
			 ", [COST2]" & _
			 ", [COST3]" & _
			 ", [STOCKORDERCOST]" & _
			 ", [QTY_RETURNED]" & _
			 ", [QTY_BACKORDER]" & _
			 ", [QTY_BO_PEND]" & _
			 ", [INACTIVE]" & _
			 ", [DT_LASTUPDATED]" & _
			 ", [LAST_COST_UPD]" & _
			 ", [PRICE5]" & _
			 ", [PRICE6]" & _
			 ", [PRICE7]" & _
			 ", [SYNC_TOKEN]" & _
			 ", [SYNC_NEW_REC]" & _
			 " FROM [PRODDTL]"

			' Figure the specified filters.
			For Each aspParam In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If
				' As in GetRecordLike, the comparison follows the value's type, not the column's
				' type. A numeric column filtered with a string value therefore also gets LIKE.
				If TypeOf aspParam.Value Is String Then
					slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] LIKE " & aspParam.ParameterName)
				Else
					slFilters.Add("[" & aspParam.ParameterName.Trim("@".ToCharArray) & "] = " & aspParam.ParameterName)
				End If
			Next

			' Specify the filter when there are filters defined.
			If slFilters.Count > 0 Then
				sbCommandText = sbCommandText & " WHERE " & Join(slFilters.ToArray, " AND ")
			End If

			Using cmCommand As New SqlCommand(sbCommandText, scConnection)
				cmCommand.Parameters.AddRange(aspParams)
				Using cmAdapter As New SqlDataAdapter(cmCommand)
					GetDataTableLike = New clsDtPRODDTL
					' Every matching row is loaded. The result is never Nothing on success, though
					' it may have zero rows.
					cmAdapter.Fill(GetDataTableLike)
				End Using
			End Using
		Catch tx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
		End Try
	End Function

#End Region

End Class
