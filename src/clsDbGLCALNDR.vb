''' <summary>
''' Reads and writes rows of the GLCALNDR table through SqlClient with parameterized statements, and
''' defines the typed table, typed row and event-argument classes that the reads fill. Each
''' operation comes in up to three kinds of overload: one opens its own connection from
''' g_strConnectionString, one uses a caller's connection, and one uses a caller's connection with
''' its transaction. Only the first kind opens and closes a connection itself. Filtered reads and
''' partial updates turn each SqlParameter's name, minus its '@', into a column name. They compare
''' with '=', or with LIKE in the Like variants when the value is a String, and sort variants append
''' caller text only after IsValidOrderBy accepts it. Every failure except a thread abort reaches
''' the caller as an ApplicationException that names the method and table and keeps the caught
''' exception as InnerException.
''' </summary>
Friend NotInheritable Class clsDbGLCALNDR
	''' <summary>
	''' Has no state to set up, because every data-access member is Shared and callers reach them
	''' through the class name rather than an instance.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Decides whether caller text may be appended after ORDER BY; that text becomes part of the
	''' statement itself rather than a parameter value. Nothing is rejected at once; otherwise the
	''' whole string must be one or more sort items separated by commas, with any whitespace around
	''' them.
	''' </summary>
	Private Shared Function IsValidOrderBy(strOrderBy As String) As Boolean
		If strOrderBy Is Nothing Then
			Return False
		End If
		' One sort item is a name of word characters, optionally in square brackets, optionally
		' followed by further dot-separated parts of the same form, then optionally whitespace and
		' ASC or DESC. For example "[YEAR] DESC, PERIOD" and "dbo.[GLCALNDR].[PERIOD] asc" pass,
		' while "[START DATE]" fails because a space is not a word character, and "PERIOD + 1"
		' fails on the plus sign.
		Dim strItem As String = "(?:\[\w+\]|\w+)(?:\.(?:\[\w+\]|\w+))*(?:\s+(?:ASC|DESC))?"
		' The ^ and $ anchors make the pattern cover the whole string, so a valid beginning
		' followed by anything else fails. IgnoreCase lets asc and Desc count as directions. An
		' empty or all-blank string fails because at least one item is required.
		Return System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*" + strItem + "(?:\s*,\s*" + strItem + ")*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
	End Function
	
	#Region " INSERT.Manual"
	''' <summary>
	''' Adds one row on a connection it opens from g_strConnectionString and closes before
	''' returning; RECNUM is supplied by the caller, not generated here. strCLOSED must not be
	''' Nothing: unlike strU_CLOSED it gets no DBNull mapping, and SqlClient treats a parameter
	''' whose Value is Nothing as not supplied, so the statement fails.
	''' </summary>
	Friend Shared Sub Insert(intRECNUM As Int32, intCOMPANY_ID As Int32, intBRANCH_ID As Int32, shtYEAR As Int16, shtPERIOD As Int16, dtSTART_DATE As DateTime, dtEND_DATE As DateTime, strCLOSED As String, strU_CLOSED As String, decDAYS_FOR_PERIOD As Decimal)

		Try
			Dim strSql As String
			' The column list and the VALUES list are in the same order with one parameter per
			' column, so all ten columns are written on every insert.
			strSql = "INSERT INTO [GLCALNDR] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @YEAR, @PERIOD, @START_DATE, @END_DATE, @CLOSED, @U_CLOSED, @DAYS_FOR_PERIOD)"

			' The connection is created and disposed inside this method, so the insert commits on
			' its own and cannot join a caller's transaction; the overload taking stTransaction
			' covers that case.
			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					' Each parameter gets an explicit SqlDbType matching the typed table's column
					' types: Int32 to Int, Int16 to SmallInt, DateTime to DateTime, String to Char
					' or VarChar, and Decimal to Decimal. The server therefore does not have to
					' infer them from the .NET values.
					scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
					scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
					scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
					scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
					scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
					' SqlDbType.DateTime covers a narrower range than .NET DateTime, and a
					' DateTime that was never set lies outside it. Such a value makes the call
					' fail with an overflow, which reaches the caller wrapped by the general
					' handler.
					scCommand.Parameters.Add("@START_DATE", SqlDbType.DateTime).Value = dtSTART_DATE
					scCommand.Parameters.Add("@END_DATE", SqlDbType.DateTime).Value = dtEND_DATE
					' No Size is given, so SqlClient sizes the Char parameter from the length of
					' the string passed in.
					scCommand.Parameters.Add("@CLOSED", SqlDbType.Char).Value = strCLOSED
					' Nothing is turned into DBNull.Value so the column is written as SQL NULL; a
					' parameter left with Value Nothing would count as not supplied. U_CLOSED is
					' the only column the typed table lets be null.
					If strU_CLOSED Is Nothing Then
						scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = System.DBNull.Value
					Else
						scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = strU_CLOSED
					End If
					' No precision or scale is set, so both are taken from the decimal value
					' itself and the server converts it to the column's declared type.
					scCommand.Parameters.Add("@DAYS_FOR_PERIOD", SqlDbType.[Decimal]).Value = decDAYS_FOR_PERIOD

					' The affected-row count is discarded. A server-side failure such as a key or
					' constraint violation arrives as an exception and is wrapped by the general
					' handler.
					scCommand.ExecuteNonQuery()
				End Using

				' Disposing the connection at End Using would close it as well; the explicit Close
				' simply ends its use before disposal.
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			' A thread abort is rethrown untouched, so the general handler after it does not wrap
			' it in an ApplicationException.
			Throw

		Catch ex As Exception

			' Every other failure is wrapped: the message is the method prefix plus the caught
			' exception's message, and the caught exception stays available as InnerException with
			' its stack trace and SQL error details.
			Throw New System.ApplicationException("clsDbGLCALNDR.Insert: Error inserting record to table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Same insert, but on the caller's connection, which must already be open because
	''' ExecuteNonQuery does not open it; the connection stays open and owned by the caller. If that
	''' connection has a pending local transaction, SqlClient refuses a command without it, so the
	''' overload taking stTransaction must be used instead.
	''' </summary>
	Friend Shared Sub Insert(scConnection As System.Data.SqlClient.SqlConnection, intRECNUM As Int32, intCOMPANY_ID As Int32, intBRANCH_ID As Int32, shtYEAR As Int16, shtPERIOD As Int16, dtSTART_DATE As DateTime, dtEND_DATE As DateTime, strCLOSED As String, strU_CLOSED As String, decDAYS_FOR_PERIOD As Decimal)

		Try
			Dim strSql As String
			strSql = "INSERT INTO [GLCALNDR] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @YEAR, @PERIOD, @START_DATE, @END_DATE, @CLOSED, @U_CLOSED, @DAYS_FOR_PERIOD)"

			' Only the command is disposed here; the connection is not in any Using block of this
			' method and remains open for the caller's further work.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
				scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
				scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
				scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
				scCommand.Parameters.Add("@START_DATE", SqlDbType.DateTime).Value = dtSTART_DATE
				scCommand.Parameters.Add("@END_DATE", SqlDbType.DateTime).Value = dtEND_DATE
				scCommand.Parameters.Add("@CLOSED", SqlDbType.Char).Value = strCLOSED
				If strU_CLOSED Is Nothing Then
					scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = strU_CLOSED
				End If
				scCommand.Parameters.Add("@DAYS_FOR_PERIOD", SqlDbType.[Decimal]).Value = decDAYS_FOR_PERIOD

				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Insert: Error inserting record to table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Runs the insert inside the caller's transaction on the caller's open connection, so the new
	''' row commits or rolls back together with the rest of that transaction. The transaction must
	''' belong to scConnection. This method neither commits nor rolls back, not even on failure.
	''' </summary>
	Friend Shared Sub Insert(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, intRECNUM As Int32, intCOMPANY_ID As Int32, intBRANCH_ID As Int32, shtYEAR As Int16, shtPERIOD As Int16, dtSTART_DATE As DateTime, dtEND_DATE As DateTime, strCLOSED As String, strU_CLOSED As String, decDAYS_FOR_PERIOD As Decimal)

		Try
			Dim strSql As String
			strSql = "INSERT INTO [GLCALNDR] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @YEAR, @PERIOD, @START_DATE, @END_DATE, @CLOSED, @U_CLOSED, @DAYS_FOR_PERIOD)"

			' Passing stTransaction to the command binds the insert to it; the row is not
			' committed until the caller commits stTransaction.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
				scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
				scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
				scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
				scCommand.Parameters.Add("@START_DATE", SqlDbType.DateTime).Value = dtSTART_DATE
				scCommand.Parameters.Add("@END_DATE", SqlDbType.DateTime).Value = dtEND_DATE
				scCommand.Parameters.Add("@CLOSED", SqlDbType.Char).Value = strCLOSED
				If strU_CLOSED Is Nothing Then
					scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = strU_CLOSED
				End If
				scCommand.Parameters.Add("@DAYS_FOR_PERIOD", SqlDbType.[Decimal]).Value = decDAYS_FOR_PERIOD

				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			' This handler wraps the exception but leaves the transaction alone; deciding whether
			' to roll back stays with the caller.
			Throw New System.ApplicationException("clsDbGLCALNDR.Insert: Error inserting record to table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	#End Region
	
	#Region " UPDATE.Manual"
	
	''' <summary>
	''' Writes every column but RECNUM, which picks the row, from the arguments. U_CLOSED follows the same
	''' Nothing-to-DBNull rule as Insert.
	''' </summary>
	Friend Shared Sub Update(intRECNUM As Int32, intCOMPANY_ID As Int32, intBRANCH_ID As Int32, shtYEAR As Int16, shtPERIOD As Int16, dtSTART_DATE As DateTime, dtEND_DATE As DateTime, strCLOSED As String, strU_CLOSED As String, decDAYS_FOR_PERIOD As Decimal)

		Try
			Dim strSql As String
			' RECNUM appears only in the WHERE clause, so this method cannot change a row's
			' RECNUM. A RECNUM that matches no row updates nothing and raises no error, because
			' the affected-row count is discarded.
			strSql = "UPDATE [GLCALNDR] SET [COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, [YEAR] = @YEAR, [PERIOD] = @PERIOD, [START_DATE] = @START_DATE, [END_DATE] = @END_DATE, [CLOSED] = @CLOSED, [U_CLOSED] = @U_CLOSED, [DAYS_FOR_PERIOD] = @DAYS_FOR_PERIOD WHERE [RECNUM] = @RECNUM"

			' Own connection, opened and closed within the call, so the update commits on its own
			' and cannot take part in a caller's transaction.
			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
					scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
					scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
					scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
					scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
					scCommand.Parameters.Add("@START_DATE", SqlDbType.DateTime).Value = dtSTART_DATE
					scCommand.Parameters.Add("@END_DATE", SqlDbType.DateTime).Value = dtEND_DATE
					scCommand.Parameters.Add("@CLOSED", SqlDbType.Char).Value = strCLOSED
					If strU_CLOSED Is Nothing Then
						scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = System.DBNull.Value
					Else
						scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = strU_CLOSED
					End If
					scCommand.Parameters.Add("@DAYS_FOR_PERIOD", SqlDbType.[Decimal]).Value = decDAYS_FOR_PERIOD
					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Update: Error updating record in table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	
	''' <summary>
	''' Builds the SET list from the parameters: each parameter names one column and assigns it its
	''' own value, except @RECNUM, which picks the row.
	''' </summary>
	Friend Shared Sub Update(ParamArray aspParams As System.Data.SqlClient.SqlParameter())

		Try
			Dim strSql As String
			' Collects one "[column] = @parameter" assignment for each parameter except @RECNUM,
			' in the order the caller passed them.
			Dim lsColumns As New List(Of String)()

			' Example: parameters @RECNUM = 7 and @CLOSED = "Y" produce UPDATE [GLCALNDR] SET
			' [CLOSED] = @CLOSED WHERE [RECNUM] = @RECNUM, so only CLOSED changes and every other
			' column keeps its stored value.
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				' The name check runs before any SQL is built. The ApplicationException thrown
				' here is itself caught by the general handler and reaches the caller wrapped in a
				' second ApplicationException with the Update prefix.
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If
				
				' The key is recognised only by the exact name @RECNUM as written. TrimStart
				' strips only leading '@' characters, and what remains is placed between brackets
				' as the column name, so every other parameter must be named after a real GLCALNDR
				' column or the server rejects the statement.
				If parameter.ParameterName <> "@RECNUM" Then lsColumns.Add("[" + parameter.ParameterName.TrimStart("@"c) + "] = " + parameter.ParameterName)
			Next

			' @RECNUM must be among the parameters, because the WHERE clause refers to it; without
			' it the server reports an undeclared variable. If @RECNUM is the only parameter, the
			' SET list is empty and the statement is rejected as well.
			strSql = "UPDATE [GLCALNDR] SET " + String.Join(", ", lsColumns.ToArray()) + " WHERE [RECNUM] = @RECNUM"

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					' AddRange attaches the caller's SqlParameter objects themselves rather than
					' copies. ADO.NET lets a SqlParameter belong to only one parameter collection
					' at a time, so the same objects cannot then be added to another command. Each
					' parameter's SQL type comes from how the caller built it.
					scCommand.Parameters.AddRange(aspParams)
					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Update: Error updating record in table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	
	''' <summary>
	''' Full-row update on the caller's connection, which must already be open. The connection stays
	''' open afterwards, and no transaction is attached to the command.
	''' </summary>
	Friend Shared Sub Update(scConnection As System.Data.SqlClient.SqlConnection, intRECNUM As Int32, intCOMPANY_ID As Int32, intBRANCH_ID As Int32, shtYEAR As Int16, shtPERIOD As Int16, dtSTART_DATE As DateTime, dtEND_DATE As DateTime, strCLOSED As String, strU_CLOSED As String, decDAYS_FOR_PERIOD As Decimal)

		Try
			Dim strSql As String
			strSql = "UPDATE [GLCALNDR] SET [COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, [YEAR] = @YEAR, [PERIOD] = @PERIOD, [START_DATE] = @START_DATE, [END_DATE] = @END_DATE, [CLOSED] = @CLOSED, [U_CLOSED] = @U_CLOSED, [DAYS_FOR_PERIOD] = @DAYS_FOR_PERIOD WHERE [RECNUM] = @RECNUM"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
				scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
				scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
				scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
				scCommand.Parameters.Add("@START_DATE", SqlDbType.DateTime).Value = dtSTART_DATE
				scCommand.Parameters.Add("@END_DATE", SqlDbType.DateTime).Value = dtEND_DATE
				scCommand.Parameters.Add("@CLOSED", SqlDbType.Char).Value = strCLOSED
				If strU_CLOSED Is Nothing Then
					scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = strU_CLOSED
				End If
				scCommand.Parameters.Add("@DAYS_FOR_PERIOD", SqlDbType.[Decimal]).Value = decDAYS_FOR_PERIOD
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Update: Error updating record in table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	
	''' <summary>
	''' Partial update on the caller's open connection; the SET list is built from the parameters
	''' exactly as in the self-connecting ParamArray overload, and the connection stays open
	''' afterwards.
	''' </summary>
	Friend Shared Sub Update(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter())

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If
				
				If parameter.ParameterName <> "@RECNUM" Then lsColumns.Add("[" + parameter.ParameterName.TrimStart("@"c) + "] = " + parameter.ParameterName)
			Next

			' An empty parameter list leaves the SET list empty, and the server rejects the
			' statement.
			strSql = "UPDATE [GLCALNDR] SET " + String.Join(", ", lsColumns.ToArray()) + " WHERE [RECNUM] = @RECNUM"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Update: Error updating record in table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	
	''' <summary>
	''' Full-row update inside the caller's transaction, so the change is undone if the caller rolls
	''' back stTransaction; commit and rollback stay with the caller.
	''' </summary>
	Friend Shared Sub Update(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, intRECNUM As Int32, intCOMPANY_ID As Int32, intBRANCH_ID As Int32, shtYEAR As Int16, shtPERIOD As Int16, dtSTART_DATE As DateTime, dtEND_DATE As DateTime, strCLOSED As String, strU_CLOSED As String, decDAYS_FOR_PERIOD As Decimal)

		Try
			Dim strSql As String
			strSql = "UPDATE [GLCALNDR] SET [COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, [YEAR] = @YEAR, [PERIOD] = @PERIOD, [START_DATE] = @START_DATE, [END_DATE] = @END_DATE, [CLOSED] = @CLOSED, [U_CLOSED] = @U_CLOSED, [DAYS_FOR_PERIOD] = @DAYS_FOR_PERIOD WHERE [RECNUM] = @RECNUM"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
				scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
				scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
				scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
				scCommand.Parameters.Add("@START_DATE", SqlDbType.DateTime).Value = dtSTART_DATE
				scCommand.Parameters.Add("@END_DATE", SqlDbType.DateTime).Value = dtEND_DATE
				scCommand.Parameters.Add("@CLOSED", SqlDbType.Char).Value = strCLOSED
				If strU_CLOSED Is Nothing Then
					scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@U_CLOSED", SqlDbType.VarChar).Value = strU_CLOSED
				End If
				scCommand.Parameters.Add("@DAYS_FOR_PERIOD", SqlDbType.[Decimal]).Value = decDAYS_FOR_PERIOD
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Update: Error updating record in table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	
	''' <summary>
	''' Partial update inside the caller's transaction. It builds the SET list from the parameters
	''' like the other ParamArray overloads and binds the command to stTransaction like the overload
	''' above it.
	''' </summary>
	Friend Shared Sub Update(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter())

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If
				
				' As in the other partial updates, @RECNUM picks the row and every other parameter
				' becomes an assignment. For example, @RECNUM, @YEAR and @PERIOD give SET [YEAR] =
				' @YEAR, [PERIOD] = @PERIOD WHERE [RECNUM] = @RECNUM.
				If parameter.ParameterName <> "@RECNUM" Then lsColumns.Add("[" + parameter.ParameterName.TrimStart("@"c) + "] = " + parameter.ParameterName)
			Next

			strSql = "UPDATE [GLCALNDR] SET " + String.Join(", ", lsColumns.ToArray()) + " WHERE [RECNUM] = @RECNUM"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Update: Error updating record in table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	#End Region
	
	#Region " SELECT.Manual"
	
	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRow() As clsDrGLCALNDR
		' Stays Nothing when the table has no rows, and that Nothing is what the caller receives
		' in that case.
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String

			' No WHERE and no ORDER BY: every row is read into memory and the first one the server
			' returns is kept. Which row that is depends on the server's plan, not on any key.
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						' The typed table's columns match the SELECT list by name. Fill turns each
						' result row into a clsDrGLCALNDR because the table's NewRowFromBuilder
						' creates that type.
						Using dsTable As New clsDtGLCALNDR()
							adTable.Fill(dsTable)

							If dsTable.Rows.Count > 0 Then
								' dsTable(0) goes through the table's default Item property, which
								' casts Rows(0) to clsDrGLCALNDR.
								drTable = dsTable(0)
							End If

						End Using

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function

	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRow(ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrGLCALNDR
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			' Each parameter adds one equality test joined with AND. For example, @BRANCH_ID = 3
			' and @PERIOD = 4 give WHERE [BRANCH_ID] = @BRANCH_ID AND [PERIOD] = @PERIOD.
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Trim removes '@' from both ends of the name, and the rest goes between brackets
				' as the column name, so parameter names must be GLCALNDR column names. A
				' parameter whose Value is DBNull.Value yields "column = NULL", which under the
				' default ANSI_NULLS setting matches no row.
				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			' With no parameters no WHERE is added, and the first row of the whole table is
			' returned, as in the parameterless overload.
			If (lsColumns.Count > 0) Then
				' Join here is the Visual Basic runtime function; with the " AND " separator it
				' behaves like String.Join.
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						Using dsTable As New clsDtGLCALNDR()
							adTable.Fill(dsTable)

							If dsTable.Rows.Count > 0 Then
								' Only the first match is returned even when several rows satisfy
								' the filter; the others are read and dropped.
								drTable = dsTable(0)
							End If

						End Using

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function
	
	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR LIKE the specified parameters
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRowLike(ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrGLCALNDR
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' The choice depends on the .NET type of each Value. Strings are compared with
				' LIKE, so the caller puts wildcards such as % into the value; every other type,
				' DBNull included, is compared with '='. For example, @CLOSED = "N%" and
				' @BRANCH_ID = 3 give WHERE [CLOSED] LIKE @CLOSED AND [BRANCH_ID] = @BRANCH_ID.
				If TypeOf parameter.Value Is String Then
					' A string without wildcards still goes through LIKE. It then behaves like
					' equality, except that characters such as _ and [ in the value act as pattern
					' characters.
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						Using dsTable As New clsDtGLCALNDR()
							adTable.Fill(dsTable)

							If dsTable.Rows.Count > 0 Then
								drTable = dsTable(0)
							End If

						End Using

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			' Errors from this method carry the GetDataRow prefix, the same one the equality-only
			' overloads use.
			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTable() As clsDtGLCALNDR
		' Set only inside the Try; every failure path ends in a Throw, so the Return after End Try
		' is reached only after Fill has run.
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			' Unfiltered and unsorted: the whole table comes back, in whatever order the server
			' produces.
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						' Created here and handed to the caller, so it is not in a Using block and
						' the caller owns it. An empty source table yields a clsDtGLCALNDR with
						' zero rows, not Nothing.
						dtTable = New clsDtGLCALNDR()
						' Fill appends the result rows to the new table, matching result columns
						' to table columns by name.
						adTable.Fill(dtTable)

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			' Validation runs before any connection opens, so a rejected clause costs no round
			' trip. The ApplicationException thrown here is caught by the general handler, so the
			' caller receives a GetDataTable error whose InnerException carries the Invalid ORDER
			' BY message.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			' The ORDER BY text is concatenated rather than passed as a parameter, because SQL
			' parameters carry values, not column names; that is why it must pass IsValidOrderBy
			' first. For example, "YEAR, PERIOD DESC" sorts by YEAR ascending, then by PERIOD
			' descending within each year.
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR] ORDER BY " + strOrderBy

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dtTable = New clsDtGLCALNDR()
						adTable.Fill(dtTable)

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTable(ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Equality only: string values are compared with '=', so a % in a value is matched
				' as a literal character. GetDataTableLike is the variant that pattern-matches.
				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					' Parameters are attached after the SQL text is complete. Their names match
					' the ones written into the WHERE clause, because both come from the same
					' objects.
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dtTable = New clsDtGLCALNDR()
						adTable.Fill(dtTable)

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			' The WHERE clause is built before the ORDER BY check, so when both a parameter name
			' and strOrderBy are bad, the parameter-name error is the one reported.
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			' Example: parameters @BRANCH_ID and @YEAR with strOrderBy "PERIOD" give SELECT ...
			' FROM [GLCALNDR] WHERE [BRANCH_ID] = @BRANCH_ID AND [YEAR] = @YEAR ORDER BY PERIOD.
			strSql += " ORDER BY " + strOrderBy

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dtTable = New clsDtGLCALNDR()
						adTable.Fill(dtTable)

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableLike(ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Decided per parameter: a String value gives LIKE, anything else gives '='. Dates
				' and numbers passed as their own types are therefore always compared for
				' equality.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						' The result may hold zero, one or many rows; no single row is picked out
						' as in GetDataRowLike.
						dtTable = New clsDtGLCALNDR()
						adTable.Fill(dtTable)

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableLikeSort(strOrderBy As String, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Both comparisons can appear in one query. For example, @CLOSED = "Y" and @PERIOD
				' = 12 (an Int16) give WHERE [CLOSED] LIKE @CLOSED AND [PERIOD] = @PERIOD.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' This check sees only strOrderBy and never the parameter values, which travel
			' separately as parameters.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			' The sort applies to the rows left after the LIKE and '=' filters, since ORDER BY
			' ends the statement.
			strSql += " ORDER BY " + strOrderBy

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dtTable = New clsDtGLCALNDR()
						adTable.Fill(dtTable)

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSet() As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						' Created here and returned to the caller, who owns it from then on.
						dsDataSet = New clsDsGLCALNDR()
						' Naming the source table makes Fill put the rows into the DataSet's table
						' called GLCALNDR; with the adapter's default settings, a table of that
						' name is created if the set has none.
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			' A rejected clause throws before any SQL is built or any connection is opened, and
			' reaches the caller wrapped with the GetDataSet prefix.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			' Example: strOrderBy "BRANCH_ID, START_DATE" groups the rows by branch and orders
			' each branch's rows by START_DATE, both ascending.
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR] ORDER BY " + strOrderBy

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dsDataSet = New clsDsGLCALNDR()
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSet(ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Same equality filter as in GetDataTable(ParamArray); only the container the rows
				' land in differs.
				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dsDataSet = New clsDsGLCALNDR()
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' Checked only after the filter is built. A strOrderBy of Nothing fails here too,
			' since IsValidOrderBy returns False for Nothing.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dsDataSet = New clsDsGLCALNDR()
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetLike(ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' TypeOf ... Is String is False for DBNull.Value, so a DBNull parameter is
				' compared with '=' even in this Like variant.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dsDataSet = New clsDsGLCALNDR()
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetLikeSort(strOrderBy As String, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Example: @CLOSED = "N" with strOrderBy "YEAR DESC, PERIOD DESC" returns the rows
				' whose CLOSED is like N, highest YEAR first and, within a year, highest PERIOD
				' first.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dsDataSet = New clsDsGLCALNDR()
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecord() As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			' Same unfiltered read as GetDataSet(); what differs for callers is the GetRecord
			' prefix on error messages.
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dsDataSet = New clsDsGLCALNDR()
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecord(ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' The equality filter is built the same way as in GetDataSet(ParamArray), and with
				' no parameters the whole table is returned.
				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dsDataSet = New clsDsGLCALNDR()
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecordLike(ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' String values get LIKE and all others '=', as in the other Like variants; the
				' result is a clsDsGLCALNDR, with errors carrying the GetRecord prefix.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						dsDataSet = New clsDsGLCALNDR()
						adTable.Fill(dsDataSet, "GLCALNDR")

					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRow(scConnection As System.Data.SqlClient.SqlConnection) As clsDrGLCALNDR
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			' The caller's connection is used as given: SqlDataAdapter.Fill opens it if it is
			' closed and closes it again afterwards, and leaves an already open connection open.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					Using dsTable As New clsDtGLCALNDR()
						adTable.Fill(dsTable)

						If dsTable.Rows.Count > 0 Then
							' Nothing is returned when the table is empty, as in the
							' self-connecting overload.
							drTable = dsTable(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function

	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRow(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrGLCALNDR
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' No transaction is attached, so if scConnection has a pending local transaction
			' SqlClient refuses to run the command; the overload taking stTransaction covers that
			' case.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					Using dsTable As New clsDtGLCALNDR()
						adTable.Fill(dsTable)

						If dsTable.Rows.Count > 0 Then
							' The first matching row is kept and any further matches are dropped.
							drTable = dsTable(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function
	
	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR LIKE the specified parameters
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRowLike(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrGLCALNDR
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Same per-parameter LIKE-or-equals choice as the self-connecting GetDataRowLike,
				' run on the caller's connection.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					Using dsTable As New clsDtGLCALNDR()
						adTable.Fill(dsTable)

						If dsTable.Rows.Count > 0 Then
							drTable = dsTable(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTable(scConnection As System.Data.SqlClient.SqlConnection) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			' Connection lifetime stays with the caller; this method disposes only the command and
			' the adapter it creates.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			' Validated before the command is built. Here strOrderBy comes first, ahead of the
			' connection, in every sort overload taking a connection.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR] ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTable(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' The caller's parameters are attached to a command on the caller's connection; Fill
			' opens that connection only if it was closed.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		' ParamArray must be the last parameter in Visual Basic, which is why strOrderBy and the
		' connection come before the filter parameters.
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' Checked after the WHERE clause is built and before the command is created, so a bad
			' clause never reaches the server.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableLike(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' String values give LIKE, all others '='; the filtered rows come back in a new
				' clsDtGLCALNDR that the caller owns.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' Same whole-string pattern check as every other sort overload; an empty or blank
			' strOrderBy is rejected.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			' Uses the caller's connection; Fill leaves it in the open or closed state it was in
			' before the call.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			' Rejected text is reported as a GetDataSet error wrapping the Invalid ORDER BY
			' exception.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR] ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Each parameter becomes an equality test ANDed with the others; the rows go into
				' the DataSet's GLCALNDR table.
				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' Validated after the equality filter is built; the statement ends with the caller's
			' ORDER BY text.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetLike(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' A String value makes a LIKE test, any other value an equality test.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetLikeSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' The ORDER BY check follows the LIKE and '=' filter, as in the self-connecting
			' GetDataSetLikeSort.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecord(scConnection As System.Data.SqlClient.SqlConnection) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			' Unfiltered read on the caller's connection into a new clsDsGLCALNDR, reported under
			' the GetRecord prefix on failure.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecord(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' With no parameters no WHERE is added, so the whole table is read.
				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecordLike(scConnection As System.Data.SqlClient.SqlConnection, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' Same LIKE-or-equals choice as the other Like overloads, applied on the caller's
				' connection.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRow(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDrGLCALNDR
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			' Binding the command to stTransaction lets the read run on a connection with a
			' pending transaction, and it sees that transaction's own uncommitted changes, such as
			' rows added earlier through the transaction overload of Insert.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					Using dsTable As New clsDtGLCALNDR()
						adTable.Fill(dsTable)

						If dsTable.Rows.Count > 0 Then
							' Nothing when no rows are visible to the transaction.
							drTable = dsTable(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function

	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRow(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrGLCALNDR
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' The filter parameters and the transaction go to the same command, so the filtered
			' read sees the transaction's own uncommitted rows.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					Using dsTable As New clsDtGLCALNDR()
						adTable.Fill(dsTable)

						If dsTable.Rows.Count > 0 Then
							drTable = dsTable(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function
	
	''' <summary>
	''' Retrieve a single instance of clsDrGLCALNDR LIKE the specified parameters
	''' </summary>
	''' <returns>Instance of clsDrGLCALNDR</returns>
	Friend Shared Function GetDataRowLike(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrGLCALNDR
		Dim drTable As clsDrGLCALNDR = Nothing

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' LIKE-or-equals filter run inside the caller's transaction; only the first matching
			' row is returned.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					Using dsTable As New clsDtGLCALNDR()
						adTable.Fill(dsTable)

						If dsTable.Rows.Count > 0 Then
							drTable = dsTable(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataRow: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return drTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTable(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			' Whole-table read inside the caller's transaction, returned as a new clsDtGLCALNDR.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			' An invalid clause is rejected before the command is created, so nothing is sent
			' within the caller's transaction.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR] ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTable(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' Equality-filtered read bound to stTransaction; the caller keeps control of commit
			' and rollback.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' A rejected clause throws before the command is created, so the transaction sees no
			' statement from this call.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableLike(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' String values get LIKE, others '=', and the read runs inside the caller's
				' transaction.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDtGLCALNDR</returns>
	Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtGLCALNDR
		Dim dtTable As clsDtGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' The ORDER BY is validated after the filter is built, as in the sort overloads
			' without a transaction.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dtTable = New clsDtGLCALNDR()
					adTable.Fill(dtTable)

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataTable: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dtTable
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			' Whole-table read into a new clsDsGLCALNDR inside the caller's transaction.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			' Rejected text is reported as a GetDataSet error, and the transaction is left as it
			' was.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR] ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' Equality filter plus transaction on one command; the rows land in the DataSet's
			' GLCALNDR table.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' Checked before the command exists; when it passes, the caller's text ends the
			' statement.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetLike(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' LIKE for String values and '=' for the rest, read inside the caller's
				' transaction.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function

	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetDataSetLikeSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			' Same whole-string check as the other sort overloads, applied after the
			' LIKE-or-equals filter.
			If Not IsValidOrderBy(strOrderBy) Then
				Throw New System.ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
			End If
			strSql += " ORDER BY " + strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetDataSet: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecord(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"

			' Unfiltered read inside the caller's transaction, reported under the GetRecord prefix
			' on failure.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecord(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' With no parameters no WHERE is added, and every row visible to the transaction
				' is returned.
				lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	''' <summary>
	''' Retrieve a collection of clsDrGLCALNDR
	''' </summary>
	''' <returns>Instance of clsDsGLCALNDR</returns>
	Friend Shared Function GetRecordLike(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsGLCALNDR
		Dim dsDataSet As clsDsGLCALNDR

		Try
			Dim strSql As String
			Dim lsColumns As New List(Of String)()

			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + parameter.ParameterName)
				End If

				' String values get LIKE and all others '=', inside the caller's transaction.
				If TypeOf parameter.Value Is String Then
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] LIKE " + parameter.ParameterName)
				Else
					lsColumns.Add("[" + parameter.ParameterName.Trim("@"c) + "] = " + parameter.ParameterName)
				End If
			Next
			If (lsColumns.Count > 0) Then
				strSql += " WHERE " + Join(lsColumns.ToArray(), " AND ")
			End If

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)

					dsDataSet = New clsDsGLCALNDR()
					adTable.Fill(dsDataSet, "GLCALNDR")

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.GetRecord: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

		Return dsDataSet
	End Function
	
	#End Region
	
	#Region " DELETE.Manual"
	
	''' <summary>
	''' Removes every row of GLCALNDR: the statement has no WHERE clause, and none of the three
	''' Delete overloads takes a filter. It runs on its own connection, so the removal commits at
	''' once and no caller's transaction can roll it back.
	''' </summary>
	Friend Shared Sub Delete()

		Try
			Dim strSql As String
			strSql = "DELETE FROM [GLCALNDR]"

			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					' The affected-row count is discarded, so an already empty table and a full
					' one look the same to the caller.
					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Delete: Error deleting data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	
	''' <summary>
	''' Empties the table on the caller's connection, which must already be open because
	''' ExecuteNonQuery does not open it; the connection stays open afterwards.
	''' </summary>
	Friend Shared Sub Delete(scConnection As System.Data.SqlClient.SqlConnection)

		Try
			Dim strSql As String
			strSql = "DELETE FROM [GLCALNDR]"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Delete: Error deleting data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	
	''' <summary>
	''' Empties the table inside the caller's transaction, so a rollback of stTransaction restores
	''' the rows. Together with the Insert overload taking stTransaction, clearing and refilling the
	''' table can commit or roll back as one unit.
	''' </summary>
	Friend Shared Sub Delete(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction)

		Try
			Dim strSql As String
			strSql = "DELETE FROM [GLCALNDR]"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New System.ApplicationException("clsDbGLCALNDR.Delete: Error deleting data from table ""GLCALNDR"": " + ex.Message, ex)

		End Try

	End Sub
	#End Region

	#Region " Object Returning"
	''' <summary>
	''' Retrieves FISCAL PERIOD data for the particular Branch ID and entered date 
	''' </summary>
	Friend Shared Function GetGLPeriod(ByVal intBranchID As Int32, ByVal dtEnteredDate As DateTime) As DataTable
		' Declared outside the Try so the Return after End Try can use it; it is set only once
		' Fill is reached, and every other path ends in a Throw.
		Dim dtTable As clsDtGLCALNDR
		Dim strSql As String
		Try
			Dim lsColumns As New List(Of String)()

			' Both bounds are inclusive: a row matches when START_DATE <= dtEnteredDate <=
			' END_DATE for the branch. The comparison uses the full datetime, so a time of day in
			' dtEnteredDate counts against the stored END_DATE. Overlapping periods of one branch
			' yield several rows, and a date outside every period yields none.
			strSql = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR] WHERE [BRANCH_ID]=@BRANCH_ID AND ([START_DATE] <=@EnteredDate AND [END_DATE] >= @EnteredDate)"
			Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				'Parameters from coding
				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					' This SqlParameter constructor infers the SQL type from the value, so Int32
					' becomes Int and, on the next line, DateTime becomes DateTime.
					scCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@BRANCH_ID", intBranchID))
					' @EnteredDate appears twice in the statement but is declared once, so both
					' bounds are tested against the same value.
					scCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@EnteredDate", dtEnteredDate))

					Using adTable As New System.Data.SqlClient.SqlDataAdapter(scCommand)
						dtTable = New clsDtGLCALNDR()
						' Fill matches the result columns to the typed table's columns by name, as
						' in the other reads.
						adTable.Fill(dtTable)
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Any other failure, including a connection that cannot be opened, reaches the caller
			' wrapped with the GetGLPeriod prefix.
			Throw New ApplicationException("clsDbGLCALNDR.GetGLPeriod: Error retrieving data from table ""GLCALNDR"": " + ex.Message, ex)
		End Try
		' Returned as a plain DataTable although the object is a clsDtGLCALNDR, so callers can
		' cast it back to reach the typed rows.
		Return dtTable
	End Function
	#End Region

	#Region " TypedTableBase"
	''' <summary>
	''' Represents a strongly typed in-memory cache of data.
	''' </summary>
		Friend Class clsDtGLCALNDR : Inherits TypedTableBase(Of clsDrGLCALNDR)

		''' <summary>
		''' These ten fields are filled by InitClass for a new table, or looked up by name in
		''' InitVars after cloning or deserialization. The typed row properties read through them,
		''' so a field left Nothing breaks the matching property.
		''' </summary>
		Private m_dcRECNUM As DataColumn
		Private m_dcCOMPANY_ID As DataColumn
		Private m_dcBRANCH_ID As DataColumn
		Private m_dcYEAR As DataColumn
		Private m_dcPERIOD As DataColumn
		Private m_dcSTART_DATE As DataColumn
		Private m_dcEND_DATE As DataColumn
		Private m_dcCLOSED As DataColumn
		Private m_dcU_CLOSED As DataColumn
		Private m_dcDAYS_FOR_PERIOD As DataColumn

		''' <summary>
		''' Builds an empty typed table named GLCALNDR with its ten columns. This is the constructor
		''' every read method of the outer class uses before Fill.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.TableName = "GLCALNDR"
			' BeginInit and EndInit bracket the column setup, as the ISupportInitialize contract
			' of DataTable expects.
			Me.BeginInit
			Me.InitClass
			Me.EndInit
		End Sub
		''' <summary>
		''' Copies table-level settings from an existing DataTable. Name, prefix and minimum
		''' capacity are copied always; case sensitivity, locale and namespace only where they
		''' differ from the table's DataSet. The table must belong to a DataSet, since its DataSet
		''' property is read.
		''' </summary>
		Friend Sub New(ByVal table As DataTable)
			MyBase.New
			Me.TableName = table.TableName
			If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
				Me.CaseSensitive = table.CaseSensitive
			End If
			' Locales are compared through their string names rather than as objects.
			If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
				Me.Locale = table.Locale
			End If
			If (table.Namespace <> table.DataSet.Namespace) Then
				Me.Namespace = table.Namespace
			End If
			Me.Prefix = table.Prefix
			Me.MinimumCapacity = table.MinimumCapacity
		End Sub
		''' <summary>
		''' Serialization constructor: the base restores the columns from info, and InitVars then
		''' binds the fields to them by name.
		''' </summary>
		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
			Me.InitVars
		End Sub

		''' <summary>
		''' RECNUMColumn and the Column properties after it expose the cached DataColumn objects.
		''' clsDrGLCALNDR indexes its values with them, which avoids a lookup by name on every
		''' access.
		''' </summary>
		Public ReadOnly Property RECNUMColumn() As DataColumn
			Get
				Return Me.m_dcRECNUM
			End Get
		End Property

		Public ReadOnly Property COMPANY_IDColumn() As DataColumn
			Get
				Return Me.m_dcCOMPANY_ID
			End Get
		End Property

		Public ReadOnly Property BRANCH_IDColumn() As DataColumn
			Get
				Return Me.m_dcBRANCH_ID
			End Get
		End Property

		Public ReadOnly Property YEARColumn() As DataColumn
			Get
				Return Me.m_dcYEAR
			End Get
		End Property

		Public ReadOnly Property PERIODColumn() As DataColumn
			Get
				Return Me.m_dcPERIOD
			End Get
		End Property

		Public ReadOnly Property START_DATEColumn() As DataColumn
			Get
				Return Me.m_dcSTART_DATE
			End Get
		End Property

		Public ReadOnly Property END_DATEColumn() As DataColumn
			Get
				Return Me.m_dcEND_DATE
			End Get
		End Property

		Public ReadOnly Property CLOSEDColumn() As DataColumn
			Get
				Return Me.m_dcCLOSED
			End Get
		End Property

		Public ReadOnly Property U_CLOSEDColumn() As DataColumn
			Get
				Return Me.m_dcU_CLOSED
			End Get
		End Property

		Public ReadOnly Property DAYS_FOR_PERIODColumn() As DataColumn
			Get
				Return Me.m_dcDAYS_FOR_PERIOD
			End Get
		End Property

		''' <summary>
		''' Count together with the default Item gives list-like access, so a loop from 0 to Count -
		''' 1 visits every row as a typed row.
		''' </summary>
		Public ReadOnly Property Count() As Integer
			Get
				Return Me.Rows.Count
			End Get
		End Property

		''' <summary>
		''' Default property, which is what dsTable(0) in the GetDataRow methods uses. An index
		''' outside 0 to Count - 1 makes the Rows collection throw.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrGLCALNDR
			Get
				Return CType(Me.Rows(index),clsDrGLCALNDR)
			End Get
		End Property


		''' <summary>
		''' The four typed events carry the row already cast to clsDrGLCALNDR; the OnRow overrides
		''' raise them after the base DataTable events.
		''' </summary>
		Public Event GLCALNDRRowChanging As GLCALNDRRowChangeEventHandler

		Public Event GLCALNDRRowChanged As GLCALNDRRowChangeEventHandler

		Public Event GLCALNDRRowDeleting As GLCALNDRRowChangeEventHandler

		Public Event GLCALNDRRowDeleted As GLCALNDRRowChangeEventHandler

		''' <summary>
		''' Adds a row obtained from NewGLCALNDRRow; the Rows collection refuses a row that belongs
		''' to another table.
		''' </summary>
		Public Overloads Sub AddGLCALNDRRow(ByVal row As clsDrGLCALNDR)
			Me.Rows.Add(row)
		End Sub

		''' <summary>
		''' Creates, fills and appends a row in one call and returns it. Values go in by position
		''' through ItemArray, so the argument order must match the order in which InitClass adds
		''' the columns.
		''' </summary>
		Public Overloads Function AddGLCALNDRRow(ByVal RECNUM As Integer, ByVal COMPANY_ID As Integer, ByVal BRANCH_ID As Integer, ByVal YEAR As Short, ByVal PERIOD As Short, ByVal START_DATE As DateTime, ByVal END_DATE As DateTime, ByVal CLOSED As String, ByVal U_CLOSED As String, ByVal DAYS_FOR_PERIOD As Decimal) As clsDrGLCALNDR
			Dim rowclsDrGLCALNDR As clsDrGLCALNDR = CType(Me.NewRow,clsDrGLCALNDR)
			' Swapping two entries here would put values into the wrong columns or fail
			' conversion, for example a DateTime landing in the Int16 YEAR column.
			Dim columnValuesArray() As Object = New Object() {RECNUM, COMPANY_ID, BRANCH_ID, YEAR, PERIOD, START_DATE, END_DATE, CLOSED, U_CLOSED, DAYS_FOR_PERIOD}
			rowclsDrGLCALNDR.ItemArray = columnValuesArray
			' Appending raises RowChanging and RowChanged, and through the overrides below the
			' typed events as well.
			Me.Rows.Add(rowclsDrGLCALNDR)
			Return rowclsDrGLCALNDR
		End Function

		''' <summary>
		''' The base Clone creates the copy through CreateInstance and copies the schema, but the
		''' copy's column fields start out empty. InitVars then binds them to the copy's own
		''' columns.
		''' </summary>
		Public Overrides Function Clone() As DataTable
			Dim cln As clsDtGLCALNDR = CType(MyBase.Clone,clsDtGLCALNDR)
			cln.InitVars
			Return cln
		End Function

		''' <summary>
		''' Lets the base DataTable produce a clsDtGLCALNDR, not a plain DataTable, when it clones
		''' or copies this table.
		''' </summary>
		Protected Overrides Function CreateInstance() As DataTable
			Return New clsDtGLCALNDR()
		End Function

		''' <summary>
		''' Looks each column up by name; a name not found leaves its field Nothing instead of
		''' failing here.
		''' </summary>
		Friend Sub InitVars()
			Me.m_dcRECNUM = MyBase.Columns("RECNUM")
			Me.m_dcCOMPANY_ID = MyBase.Columns("COMPANY_ID")
			Me.m_dcBRANCH_ID = MyBase.Columns("BRANCH_ID")
			Me.m_dcYEAR = MyBase.Columns("YEAR")
			Me.m_dcPERIOD = MyBase.Columns("PERIOD")
			Me.m_dcSTART_DATE = MyBase.Columns("START_DATE")
			Me.m_dcEND_DATE = MyBase.Columns("END_DATE")
			Me.m_dcCLOSED = MyBase.Columns("CLOSED")
			Me.m_dcU_CLOSED = MyBase.Columns("U_CLOSED")
			Me.m_dcDAYS_FOR_PERIOD = MyBase.Columns("DAYS_FOR_PERIOD")
		End Sub

		''' <summary>
		''' Creates the ten columns with .NET types matching the parameter types Insert and Update
		''' use. Only U_CLOSED allows DBNull, so loading a row with NULL in any other column makes
		''' the load fail with a constraint error.
		''' </summary>
		Private Sub InitClass()
			' MappingType.Element writes the column as an XML element when the table is serialized
			' to XML. The Nothing expression means values are stored, not computed.
			Me.m_dcRECNUM = New DataColumn("RECNUM", GetType(Int32), Nothing, System.Data.MappingType.Element)
			Me.m_dcRECNUM.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcRECNUM)
			Me.m_dcCOMPANY_ID = New DataColumn("COMPANY_ID", GetType(Int32), Nothing, System.Data.MappingType.Element)
			Me.m_dcCOMPANY_ID.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcCOMPANY_ID)
			Me.m_dcBRANCH_ID = New DataColumn("BRANCH_ID", GetType(Int32), Nothing, System.Data.MappingType.Element)
			Me.m_dcBRANCH_ID.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcBRANCH_ID)
			Me.m_dcYEAR = New DataColumn("YEAR", GetType(Int16), Nothing, System.Data.MappingType.Element)
			Me.m_dcYEAR.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcYEAR)
			Me.m_dcPERIOD = New DataColumn("PERIOD", GetType(Int16), Nothing, System.Data.MappingType.Element)
			Me.m_dcPERIOD.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcPERIOD)
			Me.m_dcSTART_DATE = New DataColumn("START_DATE", GetType(DateTime), Nothing, System.Data.MappingType.Element)
			Me.m_dcSTART_DATE.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcSTART_DATE)
			Me.m_dcEND_DATE = New DataColumn("END_DATE", GetType(DateTime), Nothing, System.Data.MappingType.Element)
			Me.m_dcEND_DATE.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcEND_DATE)
			Me.m_dcCLOSED = New DataColumn("CLOSED", GetType(String), Nothing, System.Data.MappingType.Element)
			Me.m_dcCLOSED.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcCLOSED)
			Me.m_dcU_CLOSED = New DataColumn("U_CLOSED", GetType(String), Nothing, System.Data.MappingType.Element)
			' The only nullable column; its row property pairs with IsU_CLOSEDNull and
			' SetU_CLOSEDNull.
			Me.m_dcU_CLOSED.AllowDBNull = true
			MyBase.Columns.Add(Me.m_dcU_CLOSED)
			Me.m_dcDAYS_FOR_PERIOD = New DataColumn("DAYS_FOR_PERIOD", GetType(Decimal), Nothing, System.Data.MappingType.Element)
			Me.m_dcDAYS_FOR_PERIOD.AllowDBNull = false
			MyBase.Columns.Add(Me.m_dcDAYS_FOR_PERIOD)
		End Sub

		''' <summary>
		''' The typed way to get a blank row. Its columns start as DBNull because no column sets a
		''' DefaultValue, so reading a non-nullable property before setting it throws.
		''' </summary>
		Public Function NewGLCALNDRRow() As clsDrGLCALNDR
			Return CType(Me.NewRow,clsDrGLCALNDR)
		End Function

		''' <summary>
		''' NewRow and Fill both create rows through this builder hook, which is what makes the
		''' casts to clsDrGLCALNDR throughout the class succeed.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
			Return New clsDrGLCALNDR(builder)
		End Function

		''' <summary>
		''' Tells the base class the row type it uses when it builds typed row arrays.
		''' </summary>
		Protected Overrides Function GetRowType() As System.Type
			Return GetType(clsDrGLCALNDR)
		End Function

		''' <summary>
		''' The base handler runs first, so ordinary RowChanged subscribers see the change too. The
		''' typed event is raised only when it has subscribers; GLCALNDRRowChangedEvent is the
		''' backing field Visual Basic creates for the GLCALNDRRowChanged event.
		''' </summary>
		Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanged(e)
			If (Not (Me.GLCALNDRRowChangedEvent) Is Nothing) Then
					RaiseEvent GLCALNDRRowChanged(Me, New clsDtGLCALNDRRowChangeEventArgs(CType(e.Row,clsDrGLCALNDR),e.Action))
			End If
		End Sub

		''' <summary>
		''' Raised before a change is applied; an exception thrown by a handler here stops the
		''' change.
		''' </summary>
		Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			If (Not (Me.GLCALNDRRowChangingEvent) Is Nothing) Then
					RaiseEvent GLCALNDRRowChanging(Me, New clsDtGLCALNDRRowChangeEventArgs(CType(e.Row,clsDrGLCALNDR),e.Action))
			End If
		End Sub

		''' <summary>
		''' Raised after a row has been marked deleted, with the row and action wrapped in the typed
		''' arguments.
		''' </summary>
		Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			If (Not (Me.GLCALNDRRowDeletedEvent) Is Nothing) Then
					RaiseEvent GLCALNDRRowDeleted(Me, New clsDtGLCALNDRRowChangeEventArgs(CType(e.Row,clsDrGLCALNDR),e.Action))
			End If
		End Sub

		''' <summary>
		''' Raised before a row is deleted; like the other overrides, it skips building the
		''' arguments when nobody has subscribed.
		''' </summary>
		Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			If (Not (Me.GLCALNDRRowDeletingEvent) Is Nothing) Then
					RaiseEvent GLCALNDRRowDeleting(Me, New clsDtGLCALNDRRowChangeEventArgs(CType(e.Row,clsDrGLCALNDR),e.Action))
			End If
		End Sub

		''' <summary>
		''' Removes the row from the table entirely instead of marking it deleted, so it no longer
		''' appears in Rows at all.
		''' </summary>
		Public Sub RemoveGLCALNDRRow(ByVal row As clsDrGLCALNDR)
			Me.Rows.Remove(row)
		End Sub

		''' <summary>
		''' Handler signature shared by the four typed row events.
		''' </summary>
		Public Delegate Sub GLCALNDRRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtGLCALNDRRowChangeEventArgs)

	End Class

	''' <summary>
	''' Represents strongly named DataRow class.
	''' </summary>
		Friend Class clsDrGLCALNDR : Inherits DataRow

		''' <summary>
		''' The owning typed table, cached so every property can reach its column objects directly.
		''' </summary>
		Private m_dtGLCALNDR As clsDtGLCALNDR

		''' <summary>
		''' Rows are created through the table's NewRowFromBuilder, so Me.Table is a clsDtGLCALNDR
		''' here and the cast succeeds.
		''' </summary>
		Friend Sub New(ByVal rb As DataRowBuilder)
			MyBase.New(rb)
			Me.m_dtGLCALNDR = CType(Me.Table,clsDtGLCALNDR)
		End Sub

		''' <summary>
		''' Getters cast the stored Object back to the property type; on a row whose value was never
		''' set, the value is DBNull and the cast throws InvalidCastException. Setters go through
		''' the column indexer, which raises the row-change events.
		''' </summary>
		Public Property RECNUM() As Integer
			Get
				Return CType(Me(Me.m_dtGLCALNDR.RECNUMColumn),Integer)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.RECNUMColumn) = Value
			End Set
		End Property

		Public Property COMPANY_ID() As Integer
			Get
				Return CType(Me(Me.m_dtGLCALNDR.COMPANY_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.COMPANY_IDColumn) = Value
			End Set
		End Property

		Public Property BRANCH_ID() As Integer
			Get
				Return CType(Me(Me.m_dtGLCALNDR.BRANCH_IDColumn),Integer)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.BRANCH_IDColumn) = Value
			End Set
		End Property

		''' <summary>
		''' Short, matching the Int16 column and the SmallInt parameter that Insert and Update use
		''' for YEAR.
		''' </summary>
		Public Property YEAR() As Short
			Get
				Return CType(Me(Me.m_dtGLCALNDR.YEARColumn),Short)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.YEARColumn) = Value
			End Set
		End Property

		Public Property PERIOD() As Short
			Get
				Return CType(Me(Me.m_dtGLCALNDR.PERIODColumn),Short)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.PERIODColumn) = Value
			End Set
		End Property

		Public Property START_DATE() As DateTime
			Get
				Return CType(Me(Me.m_dtGLCALNDR.START_DATEColumn),DateTime)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.START_DATEColumn) = Value
			End Set
		End Property

		Public Property END_DATE() As DateTime
			Get
				Return CType(Me(Me.m_dtGLCALNDR.END_DATEColumn),DateTime)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.END_DATEColumn) = Value
			End Set
		End Property

		''' <summary>
		''' Read without a DBNull check, because the column forbids nulls once a row is in the
		''' table.
		''' </summary>
		Public Property CLOSED() As String
			Get
				Return CType(Me(Me.m_dtGLCALNDR.CLOSEDColumn),String)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.CLOSEDColumn) = Value
			End Set
		End Property

		''' <summary>
		''' The getter turns the InvalidCastException from a DBNull value into a
		''' StrongTypingException; callers test IsU_CLOSEDNull first to avoid it.
		''' </summary>
		Public Property U_CLOSED() As String
			Get
				Try 
					Return CType(Me(Me.m_dtGLCALNDR.U_CLOSEDColumn),String)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'U_CLOSED' in table 'dtDataTable' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.m_dtGLCALNDR.U_CLOSEDColumn) = Value
			End Set
		End Property

		''' <summary>
		''' True when the stored value is DBNull. Insert and Update write NULL for U_CLOSED when
		''' given Nothing, so rows written that way test True here after they are read back.
		''' </summary>
		Public Function IsU_CLOSEDNull() As Boolean
			Return Me.IsNull(Me.m_dtGLCALNDR.U_CLOSEDColumn)
		End Function

		''' <summary>
		''' Stores DBNull; Convert.DBNull is the same value as DBNull.Value.
		''' </summary>
		Public Sub SetU_CLOSEDNull()
			Me(Me.m_dtGLCALNDR.U_CLOSEDColumn) = System.Convert.DBNull
		End Sub

		''' <summary>
		''' Decimal, matching the Decimal parameter type Insert and Update use for this column.
		''' </summary>
		Public Property DAYS_FOR_PERIOD() As Decimal
			Get
				Return CType(Me(Me.m_dtGLCALNDR.DAYS_FOR_PERIODColumn),Decimal)
			End Get
			Set
				Me(Me.m_dtGLCALNDR.DAYS_FOR_PERIODColumn) = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Row event argument class
	''' </summary>
		Friend Class clsDtGLCALNDRRowChangeEventArgs : Inherits EventArgs

		''' <summary>
		''' The row and the action are fixed at construction and exposed only through read-only
		''' properties.
		''' </summary>
		Private eventRow As clsDrGLCALNDR

		Private eventAction As DataRowAction

		''' <summary>
		''' Created by the OnRow overrides of clsDtGLCALNDR with the row cast to the typed class and
		''' the action taken from the base event.
		''' </summary>
		Public Sub New(ByVal row As clsDrGLCALNDR, ByVal action As DataRowAction)
			MyBase.New
			Me.eventRow = row
			Me.eventAction = action
		End Sub

		Public ReadOnly Property Row() As clsDrGLCALNDR
			Get
				Return Me.eventRow
			End Get
		End Property

		''' <summary>
		''' The DataRowAction value, such as Add, Change or Delete, tells handlers what happened to
		''' the row.
		''' </summary>
		Public ReadOnly Property Action() As DataRowAction
			Get
				Return Me.eventAction
			End Get
		End Property

	End Class
	#End Region

End Class
