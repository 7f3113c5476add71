Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbBRANCH

#Region " Very Usefull Methods "

	''' <summary>
	''' Returns a data row based on the SQL LIKE command, i.e. @name LIKE [mi]ke% all records starting with mike or mike
	''' </summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>clsDrBRANCH</returns>
	''' <remarks>1 record input parameter.</remarks>
	Friend Shared Function [GetDataRowLike](ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrBRANCH

		' Returns only the first matching row, or Nothing when no row matches. With no parameters
		' every row qualifies, and since there is no ORDER BY, the row that comes back first is
		' whichever SQL Server returns first.
		Dim drData As clsDrBRANCH = Nothing

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			' The column names are bracketed because DESC is a reserved word in T-SQL and would
			' not parse bare.
			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				' The column name is taken from the parameter name, so each parameter must be
				' named "@" plus an existing BRANCH column, e.g. "@SUBURB".
				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				' Only String values get LIKE. Any other type, including DBNull, is compared with
				' "=". A DBNull value therefore compares against NULL, which under SQL Server's
				' default ANSI_NULLS setting matches no row.
				If TypeOf spParam.Value Is String Then

					' Example: "@SUBURB" with value "Mel%" yields "[SUBURB] LIKE @SUBURB" and
					' matches every suburb starting with Mel. The caller supplies any wildcards. A
					' string without % or _ matches like an equality, and a % or _ inside the
					' value always acts as a wildcard.
					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName)

				Else

					' Trim strips "@" from both ends of the name, so "@ID" becomes the column
					' "[ID]".
					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

				End If

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				' All criteria are joined with AND, so a row must satisfy every parameter. With no
				' parameters there is no WHERE clause and the whole table is read.
				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				' The caller's parameter objects become this command's parameters. ADO.NET lets a
				' SqlParameter belong to only one collection at a time, so pass fresh parameter
				' objects for each call.
				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					Using dtData As New clsDtBRANCH

						' Fill opens the connection if it is closed and closes it again
						' afterwards. When scConnection has an open transaction, stTransaction
						' must be that transaction or SqlClient refuses to run the command.
						daAdapter.Fill(dtData)

						If dtData.Rows.Count > 0 Then

							' The cast only succeeds because clsDtBRANCH creates its rows as
							' clsDrBRANCH.
							drData = DirectCast(dtData.Rows(0), clsDrBRANCH)

						End If

					End Using 'dtData

				End Using 'daAdapter

			End Using ' cmCommand

		Catch exp As Threading.ThreadAbortException

			' What purpose is this serving?
			' Simply to allow for the Response.Redirect statements in the 
			' pages to work without being caught by the catch below.
			Throw

		Catch exp As Exception

			' Any failure, including the parameter name check above, reaches the caller as an
			' ApplicationException with the original exception as InnerException.
			Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return drData

	End Function

	''' <summary>
	''' A table of all data
	''' </summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <returns>strongly typed datatable: clsDtBRANCH</returns>
	''' <remarks>Multiple record input parameters.</remarks>
	Friend Shared Function [GetDataTable](ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction) As clsDtBRANCH

		' Reads every BRANCH row with no filter and no fixed order.
		Dim dtData As clsDtBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			Using cmCommand As New SqlCommand(strSql, scConnection, stTransaction)

				Using daAdapter As New SqlDataAdapter(cmCommand)

					dtData = New clsDtBRANCH()

					daAdapter.Fill(dtData)

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			' Throw with no operand rethrows the same exception with its stack trace intact, so a
			' thread abort is not turned into an ApplicationException by the Catch below.
			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dtData

	End Function

	''' <summary>
	''' A table of all data ordered by users choice
	''' </summary>
	''' <param name="strOrderBy">Order By of any column names</param>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <returns>strongly typed datatable: clsDtBRANCH</returns>
	''' <remarks>Multiple record input parameters.</remarks>
	Friend Shared Function [GetDataTableSort](ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction) As clsDtBRANCH

		Dim dtData As clsDtBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String

			' Only column names separated by commas, each optionally followed by ASC or DESC, pass.
			' "[SUBURB] DESC, [ID]" is accepted; quotes, semicolons, hyphens, parentheses and other
			' words are rejected. The text is spliced into the SQL rather than a parameter, so
			' this check is all that stands between the caller's string and the statement.
			If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then

				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)

			End If

			' Nothing or an empty strOrderBy passes the check above and adds no ORDER BY, so the
			' rows come back in whatever order SQL Server returns them.
			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]" & _
			If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

			Using cmCommand As New SqlCommand(strSql, scConnection, stTransaction)

				Using daAdapter As New SqlDataAdapter(cmCommand)

					dtData = New clsDtBRANCH()

					daAdapter.Fill(dtData)

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dtData

	End Function

	''' <summary>
	''' A table built on the input parameters values
	''' </summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>strongly typed datatable: clsDtBRANCH</returns>
	''' <remarks>Multiple records returned probably based on a one record input parameter.</remarks>
	Friend Shared Function [GetDataTable](ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtBRANCH

		' This is the exact-match version. Every parameter, String or not, is compared with "=",
		' so a "%" in a value is matched literally. Column names come from parameter names as in
		' GetDataRowLike.
		Dim dtData As clsDtBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				' Same naming rule as GetDataRowLike: "@ID" becomes "[ID] = @ID".
				listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					dtData = New clsDtBRANCH

					daAdapter.Fill(dtData)

				End Using ' daAdapter

			End Using ' cmCommand

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dtData

	End Function

	''' <summary>
	''' A table built on the input parameters values
	''' </summary>
	''' <param name="strOrderBy">Order By of any column names</param>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>strongly typed datatable: clsDtBRANCH</returns>
	''' <remarks>Multiple records returned probably based on a one record input parameter.</remarks>
	Friend Shared Function [GetDataTableSort](ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtBRANCH

		' Exact-match filtering as in GetDataTable, then sorted by strOrderBy. The sort text must
		' pass the same check; Nothing or an empty string leaves the rows unsorted.
		Dim dtData As clsDtBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			' The ORDER BY check runs inside the Try, so its ApplicationException is wrapped again
			' by the Catch below and reaches the caller as the InnerException.
			If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then

				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)

			End If

			' ORDER BY has to follow WHERE in T-SQL, which is why it is appended only after the
			' criteria.
			If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					dtData = New clsDtBRANCH

					daAdapter.Fill(dtData)

				End Using ' daAdapter

			End Using ' cmCommand

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dtData

	End Function

	''' <summary>
	''' A table built on the SQL LIKE command
	''' </summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>strongly typed datatable: clsDtBRANCH</returns>
	''' <remarks>Multiple record returned based on input parameters.</remarks>
	Friend Shared Function [GetDataTableLike](ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtBRANCH

		' This is the pattern version returning every matching row. String values use LIKE and
		' other values use "=". See GetDataRowLike for the rules and an example.
		Dim dtData As clsDtBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				If TypeOf spParam.Value Is String Then

					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName)

				Else

					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

				End If

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					dtData = New clsDtBRANCH

					daAdapter.Fill(dtData)

				End Using ' daAdapter

			End Using ' cmCommand

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dtData

	End Function

	''' <summary>
	''' A table built on the SQL LIKE command
	''' </summary>
	''' <param name="strOrderBy">Order By of any column names</param>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>strongly typed datatable: clsDtBRANCH</returns>
	''' <remarks>Multiple record returned based on input parameters.</remarks>
	Friend Shared Function [GetDataTableLikeSort](ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtBRANCH

		' Same filtering as GetDataTableLike, then sorted by strOrderBy, which must pass the same
		' check; Nothing or an empty string leaves the rows unsorted.
		Dim dtData As clsDtBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				If TypeOf spParam.Value Is String Then

					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName)

				Else

					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

				End If

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			' As in GetDataTableSort, this check sits inside the Try, so a rejected sort text
			' arrives as the InnerException of the outer ApplicationException.
			If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then

				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)

			End If

			If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					dtData = New clsDtBRANCH

					daAdapter.Fill(dtData)

				End Using ' daAdapter

			End Using ' cmCommand

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dtData

	End Function

	''' <summary>
	''' a dataset of all data
	''' </summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <returns>Strongly Typed dataset: clsDsBRANCH</returns>
	''' <remarks>Multiple record input parameters.</remarks>
	Friend Shared Function [GetDataSet](ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction) As clsDsBRANCH

		' Reads every BRANCH row into the typed dataset.
		Dim dsData As clsDsBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			Using cmCommand As New SqlCommand(strSql, scConnection, stTransaction)

				Using daAdapter As New SqlDataAdapter(cmCommand)

					dsData = New clsDsBRANCH()

					' The rows are loaded into the dataset's table named "BRANCH". The name given
					' here must match that table's name, otherwise Fill adds a separate table and
					' the typed table stays empty.
					daAdapter.Fill(dsData, "BRANCH")

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dsData

	End Function

	''' <summary>
	''' a dataset of all data ordered by users choice
	''' </summary>
	''' <param name="strOrderBy">Order By of any column names</param>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <returns>Strongly Typed dataset: clsDsBRANCH</returns>
	''' <remarks>Multiple record input parameters.</remarks>
	Friend Shared Function [GetDataSetSort](ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction) As clsDsBRANCH

		' Same as GetDataSet without parameters, sorted by strOrderBy. The same rules for the sort
		' text apply.
		Dim dsData As clsDsBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String

			If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then

				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)

			End If

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]" & _
			If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

			Using cmCommand As New SqlCommand(strSql, scConnection, stTransaction)

				Using daAdapter As New SqlDataAdapter(cmCommand)

					dsData = New clsDsBRANCH()

					daAdapter.Fill(dsData, "BRANCH")

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dsData

	End Function

	''' <summary>
	''' a dataset built on the input parameters values
	''' </summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>Strongly Typed dataset: clsDsBRANCH</returns>
	''' <remarks>Multiple records returned probably based on a one record input parameter.</remarks>
	Friend Shared Function [GetDataSet](ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsBRANCH

		' This is the exact-match dataset version. Parameters follow the same naming rule and all
		' use "=", whatever their type.
		Dim dsData As clsDsBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					dsData = New clsDsBRANCH()

					daAdapter.Fill(dsData, "BRANCH")

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dsData

	End Function

	''' <summary>
	''' a dataset built on the input parameters values ordered by users choice
	''' </summary>
	''' <param name="strOrderBy">Order By of any column names</param>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>Strongly Typed dataset: clsDsBRANCH</returns>
	''' <remarks>Multiple records returned probably based on a one record input parameter.</remarks>
	Friend Shared Function [GetDataSetSort](ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsBRANCH

		' Exact-match filtering as in GetDataSet, then sorted. ORDER BY is appended after WHERE
		' only when strOrderBy is not Nothing or empty.
		Dim dsData As clsDsBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then

				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)

			End If

			If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					dsData = New clsDsBRANCH()

					daAdapter.Fill(dsData, "BRANCH")

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dsData

	End Function

	''' <summary>
	''' a dataset built on the SQL LIKE command
	''' </summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>Strongly Typed dataset: clsDsBRANCH</returns>
	''' <remarks>Multiple records returned probably based on one record input parameter.</remarks>
	Friend Shared Function [GetDataSetLike](ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsBRANCH

		' This is the pattern-match dataset version. String values use LIKE and all others use
		' "=", with the caller supplying any wildcards.
		Dim dsData As clsDsBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				If TypeOf spParam.Value Is String Then

					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName)

				Else

					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

				End If

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					dsData = New clsDsBRANCH()

					daAdapter.Fill(dsData, "BRANCH")

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dsData

	End Function

	''' <summary>
	''' a dataset built on the SQL LIKE command ordered by users choice
	''' </summary>
	''' <param name="strOrderBy">Order By of any column names</param>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams">SqlParameters to be searched</param>
	''' <returns>Strongly Typed dataset: clsDsBRANCH</returns>
	''' <remarks>Multiple records returned probably based on one record input parameter.</remarks>
	Friend Shared Function [GetDataSetLikeSort](ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsBRANCH

		' Pattern-match filtering as in GetDataSetLike, then sorted by strOrderBy under the same
		' check.
		Dim dsData As clsDsBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String
			Dim spParam As SqlClient.SqlParameter
			Dim listSql As New List(Of String)

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			' add search parameters
			For Each spParam In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then

					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				End If

				If TypeOf spParam.Value Is String Then

					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName)

				Else

					listSql.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName)

				End If

			Next

			' add search criteria into sql statement
			If listSql.Count > 0 Then

				strSql &= " WHERE " & Join(listSql.ToArray, " AND ")

			End If

			If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then

				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)

			End If

			If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

			Using cmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				cmCommand.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmCommand)

					dsData = New clsDsBRANCH()

					daAdapter.Fill(dsData, "BRANCH")

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dsData

	End Function

	''' <summary>
	''' a dataset of all records
	''' </summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <returns>Strongly Typed dataset: clsDsBRANCH</returns>
	''' <remarks>No input parameters.</remarks>
	Friend Shared Function [GetRecord](ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction) As clsDsBRANCH

		' Returns the same result as GetDataSet without parameters: every BRANCH row in one
		' dataset, with no filter and no order.
		Dim dsData As clsDsBRANCH

		Try	 'To retrieve the required data

			Dim strSql As String

			strSql = "SELECT" & _
			" [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]" & _
			" FROM [BRANCH]"

			Using cmCommand As New SqlCommand(strSql, scConnection, stTransaction)

				Using daAdapter As New SqlDataAdapter(cmCommand)

					dsData = New clsDsBRANCH()

					daAdapter.Fill(dsData, "BRANCH")

				End Using

			End Using

		Catch exp As Threading.ThreadAbortException

			Throw

		Catch exp As Exception

			Throw New ApplicationException("clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & exp.Message, exp)

		End Try

		Return dsData

	End Function

#End Region ' Very Usefull Methods

End Class
