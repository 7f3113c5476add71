' Reads rows of the EXI_QuoteDetails table through SqlClient and returns them as the typed table,
' data set or row types nested in this class. Every method selects the same nine columns and then
' adds either a RecordID filter, a WHERE clause built from caller-supplied parameters, or no
' filter, with an optional ORDER BY text taken verbatim from the caller. All methods except
' GetDataRow open and dispose their own connection from g_strConnectionString, so calls need no
' set-up order and share no state beyond that string. In the parameter-driven methods, each
' parameter name doubles as the column name (after its '@' is removed) and as the placeholder. The
' methods whose names contain Like compare String values with LIKE and everything else with "=".
' Failures are rethrown as ApplicationException with the original as InnerException, except
' ThreadAbortException, which passes through unchanged.
Partial Friend NotInheritable Class clsDbEXI_QuoteDetails

	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails

		' Assigned only inside the Using blocks; any earlier failure leaves through the Catch, so
		' the Return below never sees it unassigned.
		Dim dtTable As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails

		Try

			Dim strSQL As String
			Dim spParam As SqlClient.SqlParameter
			Dim lstrWhere As New List(Of String)

			' This nine-column list is repeated in every query in the class, so a column change
			' has to be made in each string.
			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			For Each spParam In aspParams
				' The name must start with '@' because the same text is used as the SQL
				' placeholder and, once stripped, as the column name. The check throws before any
				' connection is opened.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Nothing and DBNull.Value are not String, so a parameter carrying either of them
				' takes the "=" branch.
				If TypeOf spParam.Value Is String Then
					' Trim removes '@' from both ends, so "@ItemCode" becomes [ItemCode] LIKE
					' @ItemCode. Wildcards come only from the value itself, so a value without %
					' or _ must match the whole column text.
					lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			' With an empty ParamArray the list stays empty and no WHERE is written, so the query
			' is unfiltered.
			If lstrWhere.Count > 0 Then
				' Conditions are joined with AND, so a row must satisfy every parameter to be
				' returned.
				strSQL = strSQL & " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			' strOrderBy is appended as-is after the WHERE clause, so it must be valid ORDER BY
			' text such as "[DateEntered] DESC". An empty string leaves a bare "ORDER BY ", which
			' the server rejects and which surfaces as the wrapped exception below.
			strSQL = strSQL & " ORDER BY " & strOrderBy

			' A fresh connection per call; the Using block disposes it even when Fill throws.
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					' These are the same parameter objects that produced the WHERE text, so every
					' placeholder written above has a matching value.
					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dtTable = New clsDtEXI_QuoteDetails()
						' Fill maps result columns to the typed table's columns by name; when no
						' row matches, the table is returned empty rather than Nothing.
						sdaAdapter.Fill(dtTable)
					End Using
				End Using

				' Disposal at End Using would close the connection anyway; this only closes it a
				' step earlier on success.
				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			' Rethrown as-is so that only other exceptions get wrapped in ApplicationException
			' below.
			Throw
		Catch ex As Exception
			' The caller sees one exception type whose message includes the server's text, and the
			' original exception stays available as InnerException.
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dtTable

	End Function

	''' <summary>
	''' Returns a typed table holding the rows whose RecordID equals guidRecordID; the table is
	''' empty when none match.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal guidRecordID As Guid) As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails

		Dim dtTable As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails

		Try

			Dim strSQL As String

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					' AddWithValue infers the SQL type from the Guid, which maps to
					' uniqueidentifier, and the value never enters the SQL text.
					scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dtTable = New clsDtEXI_QuoteDetails()
						sdaAdapter.Fill(dtTable)
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dtTable

	End Function

	''' <summary>
	''' Same RecordID lookup as GetDataTable(Guid), but with strOrderBy appended verbatim as the
	''' ORDER BY clause.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
		ByVal guidRecordID As Guid) As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails

		Dim dtTable As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails

		Try

			Dim strSQL As String

			' ORDER BY follows the fixed WHERE, so strOrderBy must not contain its own WHERE or
			' filter text.
			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID ORDER BY " & strOrderBy

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dtTable = New clsDtEXI_QuoteDetails()
						sdaAdapter.Fill(dtTable)
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dtTable

	End Function

	''' <summary>
	''' Loads every row of the table, unfiltered and unsorted, into a new typed data set.
	''' </summary>
	Friend Shared Function GetDataSet() As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						' Passing the table name makes the adapter put the rows into the data
						' set's DataTable named "EXI_QuoteDetails", creating it if the data set
						' lacks one.
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Loads every row into a new typed data set, sorted by the verbatim strOrderBy text.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) _
		As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String

			' Without a WHERE, ORDER BY follows the table name directly.
			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] ORDER BY " & strOrderBy

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function


	''' <summary>
	''' Filters with one "=" condition per parameter, combined with AND, and returns a typed data
	''' set. An empty ParamArray returns all rows.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
		As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String
			Dim spParam As SqlClient.SqlParameter
			Dim lstrWhere As New List(Of String)

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Unlike the Like methods, every parameter uses "=" even when its value is a
				' String, so "AB%" matches only that literal text.
				lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstrWhere.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					' Attaching the parameters is required because the WHERE text refers to them
					' by name.
					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Equality filter like GetDataSet(ParamArray), followed by the verbatim ORDER BY text.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
		ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String
			Dim spParam As SqlClient.SqlParameter
			Dim lstrWhere As New List(Of String)

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstrWhere.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			' Appended after the optional WHERE, so sorting also applies when no parameters are
			' given.
			strSQL = strSQL & " ORDER BY " & strOrderBy

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Data-set counterpart of the Like filtering: String values use LIKE, other values use "=",
	''' and all conditions are joined with AND.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
		As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String
			Dim spParam As SqlClient.SqlParameter
			Dim lstrWhere As New List(Of String)

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' The operator is chosen from the runtime type of Value, not from the parameter's
				' declared SqlDbType.
				If TypeOf spParam.Value Is String Then
					lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstrWhere.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Combines the LIKE/equality filter of GetDataSetLike with the verbatim ORDER BY text.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String
			Dim spParam As SqlClient.SqlParameter
			Dim lstrWhere As New List(Of String)

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Example: @Description = "%valve%" and @QuoteRecordID set to a Guid give
				' "[Description] LIKE @Description AND [QuoteRecordID] = @QuoteRecordID".
				If TypeOf spParam.Value Is String Then
					lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstrWhere.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			' The ORDER BY is added after the WHERE is complete, because SQL requires that order.
			strSQL = strSQL & " ORDER BY " & strOrderBy

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Loads the rows whose RecordID equals guidRecordID into a new typed data set; the table is
	''' empty when none match.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal guidRecordID As Guid) As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' RecordID lookup into a typed data set, sorted by the verbatim strOrderBy.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
		ByVal guidRecordID As Guid) As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID ORDER BY " & strOrderBy

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Runs the same query as GetDataSet(Guid); the only difference is the method name in the error
	''' message.
	''' </summary>
	Friend Shared Function GetRecord(ByVal guidRecordID As Guid) As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					' The Guid travels as a parameter, so only the fixed SQL text above is sent as
					' command text.
					scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetRecord: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Same equality-filtered query as GetDataSet(ParamArray). It can return more than one row when
	''' the parameters match several records.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
		As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String
			Dim spParam As SqlClient.SqlParameter
			Dim lstrWhere As New List(Of String)

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Each condition is "=", so for String parameters the match is decided by the
				' column's collation rather than by a pattern.
				lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstrWhere.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetRecord: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Same LIKE/equality filtering as GetDataSetLike, labelled GetRecord in its error message.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
		As clsDsEXI_QuoteDetails

		Dim dsDataSet As clsDsEXI_QuoteDetails

		Try

			Dim strSQL As String
			Dim spParam As SqlClient.SqlParameter
			Dim lstrWhere As New List(Of String)

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' The same parameter can switch between LIKE and "=" from one call to the next,
				' depending on whether its Value currently holds a String.
				If TypeOf spParam.Value Is String Then
					lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstrWhere.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New clsDsEXI_QuoteDetails()
						sdaAdapter.Fill(dsDataSet, "EXI_QuoteDetails")
					End Using
				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetRecord: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		Return dsDataSet

	End Function

	''' <summary>
	''' Returns the first row of an unfiltered select made on the caller's connection, or Nothing
	''' when the table has no rows. The connection is neither opened nor disposed here;
	''' SqlDataAdapter.Fill opens a closed connection and closes it again, and leaves an open one
	''' open.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) _
		As clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails

		Dim drDataRow As clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails = _
			Nothing

		Try

			Dim strSQL As String

			strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

			' The command runs on the caller's connection, so a caller that needs this read to
			' join its transaction has to handle that before calling.
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dtTable As New clsDtEXI_QuoteDetails()
						sdaAdapter.Fill(dtTable)
						' Without ORDER BY, which row comes first is decided by the server, so
						' repeated calls need not return the same record.
						If dtTable.Rows.Count > 0 Then drDataRow = CType(dtTable.Rows(0), clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails)
					End Using
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbEXI_QuoteDetails.GetDataRow: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
		End Try

		' Stays Nothing when the table has no rows, so callers must check for Nothing before using
		' the row.
		Return drDataRow

	End Function

End Class
