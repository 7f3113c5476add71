' Reads rows of the BRANCH table into typed containers: clsDtBRANCH tables, clsDsBRANCH data sets,
' or a single clsDrBRANCH row. Every method selects the same fixed list of 22 columns. Some
' methods append a WHERE clause built from the names of the SqlParameter objects passed in, and
' some append a caller-supplied ORDER BY after passing it to CheckOrderBy. Parameter names double
' as column names, so "@SUBURB" filters on [SUBURB]. The "Like" variants use LIKE instead of = for
' string values. Failures other than thread aborts are rethrown as ApplicationException with a
' class-and-method prefix and the original exception as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbBRANCH

#Region " Generated Code"

	'**********************************************************************
	' GetDataTableSort Function
	'**********************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtBRANCH
		' Builds an equality filter from the parameters, appends the sort, then fills a new typed
		' table; with no parameters the WHERE clause is omitted and every row comes back in the
		' requested order.
		Try
			Dim lspParam As SqlParameter
			' Holds one "[column] = @name" condition per parameter; they are joined with AND
			' later, so a row must satisfy all of them to be returned.
			Dim strParams As New List(Of String)

			' Brackets around DESC let the reserved word be used as a column name; the other
			' brackets keep the names uniform.
			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				' Names are checked before any SQL is sent. The exception raised here is caught by
				' the general handler below and rethrown wrapped, so callers see this text after
				' that handler's prefix.
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				' Trim strips '@' from both ends of the name to get the column, so "@POSTCODE"
				' yields "[POSTCODE] = @POSTCODE". The value travels as a parameter, but the name
				' is pasted into the SQL text, so it must be an existing BRANCH column or the
				' server rejects the query.
				strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
			Next
			If strParams.Count > 0 Then
				' Example: parameters @STATE and @ID give " WHERE [STATE] = @STATE AND [ID] =
				' @ID".
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			' The check must come before concatenation because strOrderBy enters the statement as
			' literal SQL text rather than as a parameter value.
			CheckOrderBy(strOrderBy)
			' ORDER BY is appended after any WHERE clause, as SQL requires; every sorted variant
			' below follows the same order.
			strSql &= " ORDER BY " & strOrderBy
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				' The same SqlParameter objects whose names went into the WHERE text are attached
				' here, so the SQL placeholders and the collection match by construction. A
				' SqlParameter can belong to only one parameter collection at a time, so callers
				' pass parameter objects that are not attached to another command.
				scCommand.Parameters.AddRange(aspParams)
				' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards,
				' but leaves an already open connection open, so the caller controls the
				' connection's lifetime.
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dt As New clsDtBRANCH
					' Zero matches leave the typed table empty; the method still returns it rather
					' than Nothing.
					sdaAdapter.Fill(dt)
					Return dt
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			' Thread aborts are rethrown untouched so the wrapping handler that follows does not
			' turn them into data errors.
			Throw
		Catch ex As Exception
			' Wraps every other failure, including the missing-'@' check above, and keeps the
			' original as InnerException.
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataTableLike Function
	'**********************************************************************
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtBRANCH
		' Works like GetDataTableSort but without ordering, and string-valued parameters are
		' matched with LIKE instead of =.
		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				' The runtime type of Value chooses the operator. A String such as "Mel%" yields
				' "[SUBURB] LIKE @SUBURB" and matches any suburb beginning with Mel. An Integer,
				' or a Value of Nothing, falls to the = branch. Wildcards come only from the value
				' the caller supplies.
				If TypeOf lspParam.Value Is String Then
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & lspParam.ParameterName)
				Else
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
				End If
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			' No ORDER BY is added, so the row order is whatever the server produces and callers
			' should not rely on it.
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dt As New clsDtBRANCH
					sdaAdapter.Fill(dt)
					Return dt
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataTableLikeSort Function
	'**********************************************************************
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtBRANCH
		' Combines the LIKE/= filter of GetDataTableLike with the checked ORDER BY of
		' GetDataTableSort; with no parameters it returns all rows sorted.
		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				' Mixed parameters are allowed: a string @SUBURB and an integer @RECNUM produce
				' "[SUBURB] LIKE @SUBURB AND [RECNUM] = @RECNUM".
				If TypeOf lspParam.Value Is String Then
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & lspParam.ParameterName)
				Else
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
				End If
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			' The sort check runs only after the filter loop, so a bad parameter name is reported
			' before a bad sort expression.
			CheckOrderBy(strOrderBy)
			strSql &= " ORDER BY " & strOrderBy
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dt As New clsDtBRANCH
					sdaAdapter.Fill(dt)
					Return dt
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataSet Function
	'**********************************************************************
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsBRANCH
		' Returns every row of BRANCH in a new typed data set, with no filter and no sort.
		Try
			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					' The source table name "BRANCH" directs Fill at the data set's table of that
					' name, so the rows land there rather than in a new table named "Table".
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataSetSort Function
	'**********************************************************************
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsBRANCH
		' Same as the parameterless GetDataSet plus the checked sort; the sort text is the only
		' caller input that reaches the SQL.
		Try
			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			CheckOrderBy(strOrderBy)
			' For example, "[STATE], [SUBURB] DESC" produces "... FROM [BRANCH] ORDER BY [STATE],
			' [SUBURB] DESC".
			strSql &= " ORDER BY " & strOrderBy
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataSet Function
	'**********************************************************************
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsBRANCH
		' Equality-only filter into a data set. A call that passes only a connection binds to the
		' parameterless GetDataSet, because VB prefers the overload that needs no ParamArray
		' expansion.
		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				' Equality is used here even for strings, so a value of "Mel%" is searched for
				' literally, percent sign included.
				strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					' Each call fills a fresh clsDsBRANCH, so its rows never mix with those from
					' an earlier call.
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataSetSort Function
	'**********************************************************************
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsBRANCH
		' Equality filter plus checked sort, loaded into a data set.
		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			CheckOrderBy(strOrderBy)
			' With a filter, the finished statement reads like "SELECT ... FROM [BRANCH] WHERE
			' [STATE] = @STATE ORDER BY [SUBURB]".
			strSql &= " ORDER BY " & strOrderBy
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function


	'**********************************************************************
	' GetDataSetLike Function
	'**********************************************************************
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsBRANCH
		' LIKE/= filter into a data set, unsorted.
		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				' DBNull.Value is not a String, so it also takes the = branch.
				If TypeOf lspParam.Value Is String Then
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & lspParam.ParameterName)
				Else
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
				End If
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataSetLikeSort Function
	'**********************************************************************
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsBRANCH
		' LIKE/= filter and checked sort into a data set; the data-set counterpart of
		' GetDataTableLikeSort.
		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				If TypeOf lspParam.Value Is String Then
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & lspParam.ParameterName)
				Else
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
				End If
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			CheckOrderBy(strOrderBy)
			strSql &= " ORDER BY " & strOrderBy
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetRecord Function
	'**********************************************************************
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection) As clsDsBRANCH
		' Loads every row of BRANCH into a data set. No filter restricts it to a single record, so
		' the result holds as many rows as the table does.
		Try
			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetRecord Function
	'**********************************************************************
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsBRANCH
		' Equality filter into a data set. Only the filter decides how many rows come back, and
		' nothing here limits the result to one row.
		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function


	'**********************************************************************
	' GetRecordLike Function
	'**********************************************************************
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsBRANCH
		' LIKE variant of GetRecord; a wildcard value such as "%" can return many rows.
		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				If TypeOf lspParam.Value Is String Then
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & lspParam.ParameterName)
				Else
					strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
				End If
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim ds As New clsDsBRANCH
					sdaAdapter.Fill(ds, "BRANCH")
					Return ds
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataRow Function
	'**********************************************************************
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDrBRANCH
		' Starts as Nothing so that an empty result returns Nothing instead of a row.
		Dim drOut As clsDrBRANCH = Nothing

		Try
			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			' The transaction is passed to the command because SqlClient refuses to run a command
			' on a connection with a pending local transaction unless the command is enlisted in
			' it. Nothing is accepted when no transaction is open.
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dt As New clsDtBRANCH
						sdaAdapter.Fill(dt)
						' There is no ORDER BY, so when the table holds several rows the server
						' decides which one comes first.
						If dt.Rows.Count > 0 Then
							drOut = DirectCast(dt.Rows(0), clsDrBRANCH)
						End If
					End Using
				End Using
			End Using

			Return drOut
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function

	'**********************************************************************
	' GetDataRow Function
	'**********************************************************************
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrBRANCH
		' Filtered form of GetDataRow: it builds equality conditions from the parameters, runs
		' inside stTransaction, and returns the first match or Nothing.
		Dim drOut As clsDrBRANCH = Nothing

		Try
			Dim lspParam As SqlParameter
			Dim strParams As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			For Each lspParam In aspParams
				If Not lspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
				End If
				strParams.Add("[" & lspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & lspParam.ParameterName)
			Next
			If strParams.Count > 0 Then
				strSql &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If
			Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dt As New clsDtBRANCH
						sdaAdapter.Fill(dt)
						' When nothing matches, drOut stays Nothing, so callers must test for
						' Nothing before using the row.
						If dt.Rows.Count > 0 Then
							drOut = DirectCast(dt.Rows(0), clsDrBRANCH)
						End If
					End Using
				End Using
			End Using
			' The return comes after the Using blocks, so the adapter and command are disposed
			' before the row goes back to the caller.
			Return drOut
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Function
#End Region

	' Accepts only a list of column names or positions, each optionally followed by ASC or DESC.
#If False Then ' Left out: clsDbBRANCH.2.vb has the fuller CheckOrderBy Function, which these calls use.
	Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
		' A term is a bare or bracketed identifier that starts with a letter or underscore, or a
		' run of digits, optionally followed by whitespace and ASC or DESC.
		Const strTerm As String = "(\[?[A-Za-z_][A-Za-z0-9_]*\]?|[0-9]+)(\s+(ASC|DESC))?"
		' The pattern is anchored with ^ and $, so the whole string must match. "[STATE] ASC, 2
		' desc" passes, while "STATE, SUBURB)" fails on the parenthesis. Nothing is rejected
		' before the match is tried, and an empty string fails because at least one term is
		' required.
		If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*" & strTerm & "(\s*,\s*" & strTerm & ")*\s*$", RegexOptions.IgnoreCase) Then
			Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
		End If
	End Sub
#End If

End Class
