' Reads and writes rows of the SQL Server table BRANCH through shared methods that build SqlClient
' commands, and wraps any failure other than a thread abort in an ApplicationException that keeps
' the original as its inner exception. The two Update overloads run on a connection and
' transaction the caller supplies, so they join the caller's unit of work. Every read method
' instead opens and closes its own connection from mdlDeclaration.g_strConnectionString. Filtered
' reads turn each SqlParameter's name, minus its '@', into a column name and join the conditions
' with AND; the Like variants use LIKE for string values. Sort variants pass the ORDER BY text
' through CheckOrderBy before concatenating it into the SQL.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbBRANCH

	'**********************************************************************
	' Description:	Update record in the SQL database table
	'**********************************************************************
	Friend Shared Sub Update( _
		ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction _
		, ByVal intRECNUM As Integer _
		, ByVal intID As Integer _
		, ByVal strDESC As String _
		, ByVal strCOMPANY_NAME As String _
		, ByVal strTRADING_NAME As String _
		, ByVal strADDRESS1 As String _
		, ByVal strADDRESS2 As String _
		, ByVal strSUBURB As String _
		, ByVal strSTATE As String _
		, ByVal strPOSTCODE As String _
		, ByVal strPHONE As String _
		, ByVal strFAX As String _
		, ByVal strEMAIL As String _
		, ByVal strWEB As String _
		, ByVal strACN As String _
		, ByVal strDEALER_LICENCE As String _
		, ByVal strABN As String _
		, ByVal strLOGO As String _
		, ByVal strMBR_NUMBER As String _
        , ByVal strBGLOGO As String _
		, ByVal intSYNC_TOKEN As System.Nullable(Of Integer) _
		, ByVal intSYNC_NEW_REC As System.Nullable(Of Integer) _
	)
		' All work sits inside one Try so that every failure, including one from a parameter
		' assignment, leaves through the same wrapping catch below.
		Try
			' Every column, RECNUM and ID included, is written from the arguments, so a caller
			' changing one field must still pass the current values of all the others.
			Dim strSQL As String = "UPDATE [BRANCH] SET" _
				& " [RECNUM] = @RECNUM" _
				& ", [ID] = @ID" _
				& ", [DESC] = @DESC" _
				& ", [COMPANY_NAME] = @COMPANY_NAME" _
				& ", [TRADING_NAME] = @TRADING_NAME" _
				& ", [ADDRESS1] = @ADDRESS1" _
				& ", [ADDRESS2] = @ADDRESS2" _
				& ", [SUBURB] = @SUBURB" _
				& ", [STATE] = @STATE" _
				& ", [POSTCODE] = @POSTCODE" _
				& ", [PHONE] = @PHONE" _
				& ", [FAX] = @FAX" _
				& ", [EMAIL] = @EMAIL" _
				& ", [WEB] = @WEB" _
				& ", [ACN] = @ACN" _
				& ", [DEALER_LICENCE] = @DEALER_LICENCE" _
				& ", [ABN] = @ABN" _
				& ", [LOGO] = @LOGO" _
                & ", [MBR_NUMBER] = @MBR_NUMBER" _
                & ", [BGLOGO] = @BGLOGO" _
				& ", [SYNC_TOKEN] = @SYNC_TOKEN" _
				& ", [SYNC_NEW_REC] = @SYNC_NEW_REC"

            ' The command is bound to the caller's connection and transaction. SqlClient requires
            ' the connection to be open already, and a transaction passed in to belong to that
            ' same connection, or ExecuteNonQuery throws.
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Parameters
                cmdCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                cmdCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                ' Text parameters are added without a size, so SqlClient sizes each one from the
                ' length of its value.
                cmdCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                cmdCommand.Parameters.Add("@COMPANY_NAME", SqlDbType.VarChar).Value = strCOMPANY_NAME
                cmdCommand.Parameters.Add("@TRADING_NAME", SqlDbType.VarChar).Value = strTRADING_NAME
                cmdCommand.Parameters.Add("@ADDRESS1", SqlDbType.VarChar).Value = strADDRESS1
                cmdCommand.Parameters.Add("@ADDRESS2", SqlDbType.VarChar).Value = strADDRESS2
                cmdCommand.Parameters.Add("@SUBURB", SqlDbType.VarChar).Value = strSUBURB
                cmdCommand.Parameters.Add("@STATE", SqlDbType.VarChar).Value = strSTATE
                cmdCommand.Parameters.Add("@POSTCODE", SqlDbType.VarChar).Value = strPOSTCODE
                cmdCommand.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
                cmdCommand.Parameters.Add("@FAX", SqlDbType.VarChar).Value = strFAX
                cmdCommand.Parameters.Add("@EMAIL", SqlDbType.VarChar).Value = strEMAIL
                cmdCommand.Parameters.Add("@WEB", SqlDbType.VarChar).Value = strWEB
                ' When ACN is Nothing, DBNull.Value is sent instead, which stores SQL NULL in that
                ' column.
                If strACN Is Nothing Then
                    cmdCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = strACN
                End If
                cmdCommand.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
                cmdCommand.Parameters.Add("@ABN", SqlDbType.VarChar).Value = strABN
                cmdCommand.Parameters.Add("@LOGO", SqlDbType.Char).Value = strLOGO
                cmdCommand.Parameters.Add("@MBR_NUMBER", SqlDbType.Char).Value = strMBR_NUMBER
                cmdCommand.Parameters.Add("@BGLOGO", SqlDbType.Char).Value = strBGLOGO
                ' A sync argument with no value becomes DBNull.Value and stores NULL; otherwise
                ' its integer is sent, e.g. intSYNC_TOKEN = 5 sets SYNC_TOKEN to 5. SYNC_NEW_REC
                ' follows the same rule.
                If intSYNC_TOKEN.HasValue = False Then
                    cmdCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                If intSYNC_NEW_REC.HasValue = False Then
                    cmdCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If

                ' Execute query
                cmdCommand.ExecuteNonQuery()

            End Using

		Catch ex As Threading.ThreadAbortException
			' Caught first and rethrown unchanged, so a thread abort is not reported as a database
			' error.
			Throw
		Catch ex As Exception
			' Any other failure, such as a connection or constraint error, is reported with the
			' table name, and the original is kept as InnerException for diagnosis.
			Throw New ApplicationException("clsDbBRANCH.Update: Error updating record in table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

	'**********************************************************************
	' Description:	Update record/s in the SQL database table, given just the fields to be updated
	'**********************************************************************
	Friend Shared Sub Update( _
		ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction _
		, ByVal ParamArray aspParams() As SqlParameter _
	)
		' Each parameter name without its '@' is used as the column name, e.g. @SUBURB gives
		' "[SUBURB] = @SUBURB". @RECNUM picks the row, as in the full-record update, and is not
		' itself set.
		Dim strSQL As String
		' Holds one SET assignment for each parameter except @RECNUM.
		Dim asFields As New List(Of String)

		Try
			' Load fields list
			For Each spParam As SqlParameter In aspParams
				' A name without '@' is rejected before any SQL is built, because the same name
				' serves both as the placeholder and, once stripped, as the column.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' TrimStart removes only leading '@' characters. @RECNUM is kept out of SET but is
				' still attached to the command below, where the WHERE clause reads it. If no
				' @RECNUM is passed, the server rejects the undeclared variable and the error is
				' wrapped.
				If spParam.ParameterName <> "@RECNUM" Then asFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' Build strSQL statement
			strSQL = "UPDATE [BRANCH] SET " & String.Join(", ", asFields.ToArray) & " WHERE [RECNUM] = @RECNUM"

            ' If aspParams holds only @RECNUM, the SET list is empty, the statement is invalid,
            ' and ExecuteNonQuery fails. Because the caller's own SqlParameter objects are
            ' attached, none of them may already belong to another command's collection, or
            ' AddRange throws.
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add fields to command's parameters collection
                cmdCommand.Parameters.AddRange(aspParams)

                ' Execute query
                cmdCommand.ExecuteNonQuery()

            End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Uses the same message as the full-record overload, so the text alone does not show
			' which overload failed.
			Throw New ApplicationException("clsDbBRANCH.Update: Error updating record in table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

	'**********************************************************************
	' Description:	Return all records from the SQL database table
	'**********************************************************************
	Friend Shared Function GetDataRow() As clsDrBRANCH
		' Stays Nothing when the table has no rows; the caller must check for it.
		Dim drReturn As clsDrBRANCH = Nothing

		Try
			' Without an ORDER BY the server may return rows in any order, so which row counts as
			' first is not fixed when the table holds several.
			Dim strSQL As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			' This connection is separate from any connection or transaction passed to Update, so
			' the read does not run inside that caller's transaction.
			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						Using dtDataTable As New clsDtBRANCH

							' The cast below relies on the typed table clsDtBRANCH creating
							' clsDrBRANCH rows; if it did not, DirectCast would throw
							' InvalidCastException, which is wrapped like any other error.
							sdaDataAdapter.Fill(dtDataTable)

							If dtDataTable.Rows.Count > 0 Then
								' Only the first row is kept; any further rows are dropped.
								drReturn = DirectCast(dtDataTable.Rows(0), clsDrBRANCH)
							End If

						End Using

					End Using

				End Using

				' The explicit Close is redundant with the Using block, which also closes the
				' connection when it ends, including on an exception.
				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return drReturn
	End Function

	'**********************************************************************
	' Description:	Return specific records from the SQL database table, given a list of parameters
	'**********************************************************************
	Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrBRANCH
		Dim drReturn As clsDrBRANCH = Nothing

		Try
            Dim strSQL As String
            ' Collects one equality condition per parameter, in the order the parameters were
            ' passed.
            Dim aWher As New List(Of String)

            ' Build SQL query
            strSQL = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"

            ' Build filter
            For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Trim strips '@' from both ends of the name. For example, @STATE and @SUBURB give
				' WHERE [STATE] = @STATE AND [SUBURB] = @SUBURB. Under the default ANSI_NULLS
				' setting, a DBNull.Value parameter matches no rows, since = NULL is never true.
				aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' With no parameters the WHERE clause is left off, and the result is the first row of
			' the whole table, as with the parameterless overload.
			If aWher.Count > 0 Then strSQL &= " WHERE " & Join(aWher.ToArray, " AND ")

			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				' The filter parameters must be attached to this command before Fill, since the
				' WHERE text only names them; a parameter already owned by another command makes
				' AddRange throw.
				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					' Add filters to command's parameters collection
					cmdCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						Using dtDataTable As New clsDtBRANCH

							sdaDataAdapter.Fill(dtDataTable)

							If dtDataTable.Rows.Count > 0 Then
								' If several rows match, the caller receives only the first and
								' cannot tell that others existed.
								drReturn = DirectCast(dtDataTable.Rows(0), clsDrBRANCH)
							End If

						End Using

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return drReturn
	End Function

	'**********************************************************************
	' Description:	Return specific records from the SQL database table, given a list of parameters which can result in multiple records retrieved
	'**********************************************************************
	Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrBRANCH
		Dim drReturn As clsDrBRANCH = Nothing

		Try
            Dim strSQL As String
            Dim aWher As New List(Of String)

            ' Build SQL query
            strSQL = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"

            ' Build filter
            For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' String values are compared with LIKE, so the caller supplies any wildcards. For
				' example, @SUBURB = 'North%' matches every suburb starting with North. Without
				' wildcards LIKE acts much like equality, except that characters such as '_', '%'
				' and '[' in the value keep their pattern meaning. Other value types, including
				' Integer and DBNull.Value, use '='.
				If TypeOf spParam.Value Is String Then
					aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If aWher.Count > 0 Then strSQL &= " WHERE " & Join(aWher.ToArray, " AND ")

			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					' Add filters to command's parameters collection
					cmdCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						Using dtDataTable As New clsDtBRANCH

							sdaDataAdapter.Fill(dtDataTable)

							If dtDataTable.Rows.Count > 0 Then
								' Returns only the first of what may be many matches.
								drReturn = DirectCast(dtDataTable.Rows(0), clsDrBRANCH)
							End If

						End Using

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Reports under the name GetDataRow, so a failure here reads the same as one from the
			' exact-match lookup.
			Throw New ApplicationException("clsDbBRANCH.GetDataRow: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return drReturn
	End Function

	'**********************************************************************
	' Description:	Return all records from the SQL database table
	'**********************************************************************
	Friend Shared Function GetDataTable() As clsDtBRANCH
		' Left unassigned here. It is set before Fill, and any failure leaves through a Throw in
		' the catches, so the Return never sees it unset.
		Dim dtReturn As clsDtBRANCH

		Try
			Dim strSQL As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						' Created inside the adapter's block but not disposed, so the table
						' outlives the connection and passes to the caller, who then owns it.
						dtReturn = New clsDtBRANCH

						' An empty table still yields an empty clsDtBRANCH, not Nothing.
						sdaDataAdapter.Fill(dtReturn)

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return dtReturn
	End Function

	'**********************************************************************
	' Description:	Return all records from the SQL database table
	'**********************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtBRANCH
		Dim dtReturn As clsDtBRANCH

		Try
			' ORDER BY cannot take a SQL parameter, so the caller's text is concatenated only
			' after CheckOrderBy accepts it. A rejection throws inside this Try and reaches the
			' caller as the wrapped ApplicationException.
			Dim strSQL As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH] ORDER BY " & CheckOrderBy(strOrderBy)
			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						dtReturn = New clsDtBRANCH

						sdaDataAdapter.Fill(dtReturn)

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The message names GetDataTable, not GetDataTableSort.
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return dtReturn
	End Function

	'**********************************************************************
	' Description:	Return specific records from the SQL database table, given a list of parameters
	'**********************************************************************
	Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtBRANCH
		Dim dtReturn As clsDtBRANCH

		Try
            Dim strSQL As String
            Dim aWher As New List(Of String)

            ' Build SQL query
            strSQL = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"

            ' Build filter
            For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Builds the same equality conditions as the filtered GetDataRow, but every
				' matching row is kept.
				aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' No parameters means no WHERE clause, so every row of the table is returned.
			If aWher.Count > 0 Then strSQL &= " WHERE " & Join(aWher.ToArray, " AND ")

			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					' Add filters to command's parameters collection
					cmdCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						' The new table is returned to the caller undisposed, as in the
						' parameterless overload.
						dtReturn = New clsDtBRANCH

						sdaDataAdapter.Fill(dtReturn)

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return dtReturn
	End Function

	'**********************************************************************
	' Description:	Return specific records from the SQL database table, given a list of parameters
	'**********************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtBRANCH
		Dim dtReturn As clsDtBRANCH

		Try
            Dim strSQL As String
            Dim aWher As New List(Of String)

            ' Build SQL query
            strSQL = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"

            ' Build filter
            For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If aWher.Count > 0 Then strSQL &= " WHERE " & Join(aWher.ToArray, " AND ")
			' ORDER BY goes after WHERE, as SQL requires. For example, strOrderBy "SUBURB DESC"
			' with @STATE gives WHERE [STATE] = @STATE ORDER BY SUBURB DESC.
			strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					' Add filters to command's parameters collection
					cmdCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						dtReturn = New clsDtBRANCH

						sdaDataAdapter.Fill(dtReturn)

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return dtReturn
	End Function

	'**********************************************************************
	' Description:	Return specific records from the SQL database table, given a list of parameters which can result in multiple records retrieved
	'**********************************************************************
	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtBRANCH
		Dim dtReturn As clsDtBRANCH

		Try
            Dim strSQL As String
            Dim aWher As New List(Of String)

            ' Build SQL query
            strSQL = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"

            ' Build filter
            For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					' String values become LIKE conditions and carry the caller's own wildcards;
					' non-string values, DBNull.Value included, stay as '=' comparisons.
					aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If aWher.Count > 0 Then strSQL &= " WHERE " & Join(aWher.ToArray, " AND ")

			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					' Add filters to command's parameters collection
					cmdCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						dtReturn = New clsDtBRANCH

						' Every row that matches all conditions is loaded, not just the first.
						sdaDataAdapter.Fill(dtReturn)

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return dtReturn
	End Function

	'**********************************************************************
	' Description:	Return specific records from the SQL database table, given a list of parameters which can result in multiple records retrieved
	'**********************************************************************
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtBRANCH
		Dim dtReturn As clsDtBRANCH

		Try
            Dim strSQL As String
            Dim aWher As New List(Of String)

            ' Build SQL query
            strSQL = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"

            ' Build filter
            For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Same rule as GetDataTableLike: LIKE for string values, '=' for all others.
				If TypeOf spParam.Value Is String Then
					aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					aWher.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If aWher.Count > 0 Then strSQL &= " WHERE " & Join(aWher.ToArray, " AND ")
			' The sort text is checked and appended after the whole filter; an invalid sort fails
			' before any connection is opened.
			strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					' Add filters to command's parameters collection
					cmdCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						dtReturn = New clsDtBRANCH

						sdaDataAdapter.Fill(dtReturn)

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataTable: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return dtReturn
	End Function

	'**********************************************************************
	' Description:	Return all records from the SQL database table
	'**********************************************************************
	Friend Shared Function GetDataSet() As clsDsBRANCH
		Dim dsReturn As clsDsBRANCH

		Try
			Dim strSQL As String = "SELECT [RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [BRANCH]"
			Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)

				' Open database connection
				scConnection.Open()

				Using cmdCommand As New SqlCommand(strSQL, scConnection)

					Using sdaDataAdapter As New SqlDataAdapter(cmdCommand)

						dsReturn = New clsDsBRANCH

						' Rows go into the dataset table named BRANCH. Fill uses that table if
						' clsDsBRANCH already defines it, and adds it otherwise.
						sdaDataAdapter.Fill(dsReturn, "BRANCH")

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.GetDataSet: Error retrieving data from table ""BRANCH"": " & ex.Message, ex)
		End Try

		Return dsReturn
	End Function

	' Accept only column names, each with an optional ASC/DESC, separated by commas
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
		' Each item must be either a bracketed name with no brackets inside or a run of word
		' characters, optionally followed by ASC or DESC in any letter case, with items separated
		' by commas and optional spaces. For example, "[SUBURB] desc, ID" passes, while "ID + 1",
		' LEN(ID), an empty string and Nothing all throw.
		If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*(\[[^\[\]]+\]|\w+)(\s+(ASC|DESC))?(\s*,\s*(\[[^\[\]]+\]|\w+)(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
			Throw New ApplicationException("Invalid sort order: " & strOrderBy)
		End If
		' Returned unchanged, so the caller concatenates exactly the text that was checked.
		Return strOrderBy
	End Function

End Class
