' Writes rows of the BRANCH table on SQL Server through parameterized INSERT and UPDATE
' statements, and reads nothing back. Each full-row method binds the same twenty-two values to
' typed SqlParameters and runs one ExecuteNonQuery. The overloads differ mainly in who owns the
' connection. Those without a connection argument open their own from g_strConnectionString and
' close it again. The others run on the caller's connection, which must already be open, and one
' of them also enlists the command in the caller's transaction. Two Update overloads build their
' SET list from whatever parameters are passed, and every method wraps failures the same way.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbBRANCH
	''' <summary>
	''' Insert a record in table BRANCH. 
	''' Note: This method opens a SqlConnection to do the insert.
	''' </summary>
	Friend Shared Sub Insert(ByVal intRECNUM As Integer, ByVal intID As Integer, ByVal strDESC As String, ByVal strCOMPANY_NAME As String, ByVal strTRADING_NAME As String, ByVal strADDRESS1 As String, ByVal strADDRESS2 As String, ByVal strSUBURB As String, ByVal strSTATE As String, ByVal strPOSTCODE As String, ByVal strPHONE As String, ByVal strFAX As String, ByVal strEMAIL As String, ByVal strWEB As String, ByVal strACN As String, ByVal strDEALER_LICENCE As String, ByVal strABN As String, ByVal strLOGO As String, ByVal strMBR_NUMBER As String, ByVal strBGLOGO As String, ByVal intSYNC_TOKEN As System.Nullable(Of Integer), ByVal intSYNC_NEW_REC As System.Nullable(Of Integer))
		Try
			' The column list and the VALUES list are matched by position, so a new column needs
			' its parameter at the same place in VALUES and a binding below. RECNUM is taken from
			' the caller and not generated here.
			Dim strSQL = "INSERT INTO [BRANCH] ([RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]) VALUES (@RECNUM, @ID, @DESC, @COMPANY_NAME, @TRADING_NAME, @ADDRESS1, @ADDRESS2, @SUBURB, @STATE, @POSTCODE, @PHONE, @FAX, @EMAIL, @WEB, @ACN, @DEALER_LICENCE, @ABN, @LOGO, @MBR_NUMBER, @BGLOGO, @SYNC_TOKEN, @SYNC_NEW_REC)"
			' The Using ends the connection even when Open or the insert throws, so a failure does
			' not leave a connection held.
			Using scConnection As New SqlConnection(g_strConnectionString)
				' Open runs inside the Try, so an unreachable server or a bad connection string
				' reaches the caller as the same wrapped ApplicationException as a failed insert.
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					' Parameters are bound by name, so the order of these Add calls does not have
					' to follow the order of the columns in the statement.
					scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
					scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
					' The VarChar parameters are given no Size, so SqlClient takes the length from
					' each value. A value longer than its column is left for the server to reject,
					' and that rejection is wrapped by the catch below.
					scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
					scCommand.Parameters.Add("@COMPANY_NAME", SqlDbType.VarChar).Value = strCOMPANY_NAME
					scCommand.Parameters.Add("@TRADING_NAME", SqlDbType.VarChar).Value = strTRADING_NAME
					scCommand.Parameters.Add("@ADDRESS1", SqlDbType.VarChar).Value = strADDRESS1
					scCommand.Parameters.Add("@ADDRESS2", SqlDbType.VarChar).Value = strADDRESS2
					scCommand.Parameters.Add("@SUBURB", SqlDbType.VarChar).Value = strSUBURB
					scCommand.Parameters.Add("@STATE", SqlDbType.VarChar).Value = strSTATE
					scCommand.Parameters.Add("@POSTCODE", SqlDbType.VarChar).Value = strPOSTCODE
					scCommand.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
					scCommand.Parameters.Add("@FAX", SqlDbType.VarChar).Value = strFAX
					scCommand.Parameters.Add("@EMAIL", SqlDbType.VarChar).Value = strEMAIL
					scCommand.Parameters.Add("@WEB", SqlDbType.VarChar).Value = strWEB
					' ACN is the only string argument here whose Nothing is turned into DBNull, so
					' a missing ACN is stored as NULL. The other strings are handed to their
					' parameters exactly as passed.
					If (strACN Is Nothing) Then
						scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = strACN
					End If
					scCommand.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
					scCommand.Parameters.Add("@ABN", SqlDbType.VarChar).Value = strABN
					' LOGO, MBR_NUMBER and BGLOGO are bound as fixed-length Char instead of
					' VarChar. They have no Size either, so the length comes from the value
					' passed.
					scCommand.Parameters.Add("@LOGO", SqlDbType.Char).Value = strLOGO
					scCommand.Parameters.Add("@MBR_NUMBER", SqlDbType.Char).Value = strMBR_NUMBER
					scCommand.Parameters.Add("@BGLOGO", SqlDbType.Char).Value = strBGLOGO
					' A Nullable(Of Integer) without a value is sent as DBNull, so the column is
					' stored as NULL. With a value such as 5, the boxed Integer 5 is sent.
					If Not intSYNC_TOKEN.HasValue Then
						scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
					End If
					If Not intSYNC_NEW_REC.HasValue Then
						scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
					End If
					' The count of affected rows is discarded. A rejection from the server
					' surfaces as an exception and is wrapped by the catch below.
					scCommand.ExecuteNonQuery()
				End Using
				' Closing before the Using disposes the connection frees it as soon as the insert
				' is done. On the error path, disposal closes it instead.
				scConnection.Close()
			End Using
		Catch exThread As System.Threading.ThreadAbortException
			' ThreadAbortException is caught first so that the general handler below never wraps
			' it, and it leaves with its original type.
			Throw
		Catch ex As Exception
			' Any other failure becomes an ApplicationException whose message names the method and
			' table, followed by the original message. The original exception is kept as
			' InnerException so the server error number stays reachable.
			Throw New ApplicationException("clsDbBRANCH.Insert: Error inserting record to table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Insert a record in table BRANCH. 
	''' Note: This method uses the SqlConnection passed to do the query.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal intRECNUM As Integer, ByVal intID As Integer, ByVal strDESC As String, ByVal strCOMPANY_NAME As String, ByVal strTRADING_NAME As String, ByVal strADDRESS1 As String, ByVal strADDRESS2 As String, ByVal strSUBURB As String, ByVal strSTATE As String, ByVal strPOSTCODE As String, ByVal strPHONE As String, ByVal strFAX As String, ByVal strEMAIL As String, ByVal strWEB As String, ByVal strACN As String, ByVal strDEALER_LICENCE As String, ByVal strABN As String, ByVal strLOGO As String, ByVal strMBR_NUMBER As String, ByVal strBGLOGO As String, ByVal intSYNC_TOKEN As System.Nullable(Of Integer), ByVal intSYNC_NEW_REC As System.Nullable(Of Integer))
		' Unlike the first Insert, this overload never opens or closes the connection. The caller
		' must pass it already open and keeps ownership of it after the call, including after a
		' failure.
		Try
			Dim strSQL = "INSERT INTO [BRANCH] ([RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]) VALUES (@RECNUM, @ID, @DESC, @COMPANY_NAME, @TRADING_NAME, @ADDRESS1, @ADDRESS2, @SUBURB, @STATE, @POSTCODE, @PHONE, @FAX, @EMAIL, @WEB, @ACN, @DEALER_LICENCE, @ABN, @LOGO, @MBR_NUMBER, @BGLOGO, @SYNC_TOKEN, @SYNC_NEW_REC)"
			' Only the command is disposed here. If the caller's connection has a local
			' transaction open, this command is not enlisted in it and SqlClient refuses to run
			' it; the overload taking a SqlTransaction covers that case.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
				scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
				scCommand.Parameters.Add("@COMPANY_NAME", SqlDbType.VarChar).Value = strCOMPANY_NAME
				scCommand.Parameters.Add("@TRADING_NAME", SqlDbType.VarChar).Value = strTRADING_NAME
				scCommand.Parameters.Add("@ADDRESS1", SqlDbType.VarChar).Value = strADDRESS1
				scCommand.Parameters.Add("@ADDRESS2", SqlDbType.VarChar).Value = strADDRESS2
				scCommand.Parameters.Add("@SUBURB", SqlDbType.VarChar).Value = strSUBURB
				scCommand.Parameters.Add("@STATE", SqlDbType.VarChar).Value = strSTATE
				scCommand.Parameters.Add("@POSTCODE", SqlDbType.VarChar).Value = strPOSTCODE
				scCommand.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
				scCommand.Parameters.Add("@FAX", SqlDbType.VarChar).Value = strFAX
				scCommand.Parameters.Add("@EMAIL", SqlDbType.VarChar).Value = strEMAIL
				scCommand.Parameters.Add("@WEB", SqlDbType.VarChar).Value = strWEB
				If (strACN Is Nothing) Then
					scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = strACN
				End If
				scCommand.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
				scCommand.Parameters.Add("@ABN", SqlDbType.VarChar).Value = strABN
				scCommand.Parameters.Add("@LOGO", SqlDbType.Char).Value = strLOGO
				scCommand.Parameters.Add("@MBR_NUMBER", SqlDbType.Char).Value = strMBR_NUMBER
				scCommand.Parameters.Add("@BGLOGO", SqlDbType.Char).Value = strBGLOGO
				If Not intSYNC_TOKEN.HasValue Then
					scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
				End If
				If Not intSYNC_NEW_REC.HasValue Then
					scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
				End If
				' A closed connection passed by the caller fails here, and that error is wrapped
				' by the catch like a server error.
				scCommand.ExecuteNonQuery()
			End Using
		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.Insert: Error inserting record to table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Insert a record in table BRANCH. 
	''' Note: This method uses the SqlConnection and SqlTransaction passed to do the query.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intRECNUM As Integer, ByVal intID As Integer, ByVal strDESC As String, ByVal strCOMPANY_NAME As String, ByVal strTRADING_NAME As String, ByVal strADDRESS1 As String, ByVal strADDRESS2 As String, ByVal strSUBURB As String, ByVal strSTATE As String, ByVal strPOSTCODE As String, ByVal strPHONE As String, ByVal strFAX As String, ByVal strEMAIL As String, ByVal strWEB As String, ByVal strACN As String, ByVal strDEALER_LICENCE As String, ByVal strABN As String, ByVal strLOGO As String, ByVal strMBR_NUMBER As String, ByVal strBGLOGO As String, ByVal intSYNC_TOKEN As System.Nullable(Of Integer), ByVal intSYNC_NEW_REC As System.Nullable(Of Integer))
		' This is the same insert as the other two overloads, but run inside the caller's
		' transaction. The row becomes permanent only when the caller commits, and it is gone if
		' the caller rolls back.
		Try
			Dim strSQL = "INSERT INTO [BRANCH] ([RECNUM], [ID], [DESC], [COMPANY_NAME], [TRADING_NAME], [ADDRESS1], [ADDRESS2], [SUBURB], [STATE], [POSTCODE], [PHONE], [FAX], [EMAIL], [WEB], [ACN], [DEALER_LICENCE], [ABN], [LOGO], [MBR_NUMBER], [BGLOGO], [SYNC_TOKEN], [SYNC_NEW_REC]) VALUES (@RECNUM, @ID, @DESC, @COMPANY_NAME, @TRADING_NAME, @ADDRESS1, @ADDRESS2, @SUBURB, @STATE, @POSTCODE, @PHONE, @FAX, @EMAIL, @WEB, @ACN, @DEALER_LICENCE, @ABN, @LOGO, @MBR_NUMBER, @BGLOGO, @SYNC_TOKEN, @SYNC_NEW_REC)"
			' Passing the transaction to the command enlists it. stTransaction has to belong to
			' scConnection, otherwise SqlClient throws before the insert is sent.
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
				scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
				scCommand.Parameters.Add("@COMPANY_NAME", SqlDbType.VarChar).Value = strCOMPANY_NAME
				scCommand.Parameters.Add("@TRADING_NAME", SqlDbType.VarChar).Value = strTRADING_NAME
				scCommand.Parameters.Add("@ADDRESS1", SqlDbType.VarChar).Value = strADDRESS1
				scCommand.Parameters.Add("@ADDRESS2", SqlDbType.VarChar).Value = strADDRESS2
				scCommand.Parameters.Add("@SUBURB", SqlDbType.VarChar).Value = strSUBURB
				scCommand.Parameters.Add("@STATE", SqlDbType.VarChar).Value = strSTATE
				scCommand.Parameters.Add("@POSTCODE", SqlDbType.VarChar).Value = strPOSTCODE
				scCommand.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
				scCommand.Parameters.Add("@FAX", SqlDbType.VarChar).Value = strFAX
				scCommand.Parameters.Add("@EMAIL", SqlDbType.VarChar).Value = strEMAIL
				scCommand.Parameters.Add("@WEB", SqlDbType.VarChar).Value = strWEB
				If (strACN Is Nothing) Then
					scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = strACN
				End If
				scCommand.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
				scCommand.Parameters.Add("@ABN", SqlDbType.VarChar).Value = strABN
				scCommand.Parameters.Add("@LOGO", SqlDbType.Char).Value = strLOGO
				scCommand.Parameters.Add("@MBR_NUMBER", SqlDbType.Char).Value = strMBR_NUMBER
				scCommand.Parameters.Add("@BGLOGO", SqlDbType.Char).Value = strBGLOGO
				If Not intSYNC_TOKEN.HasValue Then
					scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
				End If
				If Not intSYNC_NEW_REC.HasValue Then
					scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
				End If
				' A failure here does not roll back the transaction. Rolling back is left to the
				' caller after it catches the wrapped exception.
				scCommand.ExecuteNonQuery()
			End Using
		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.Insert: Error inserting record to table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Update a record in table BRANCH. 
	''' Note: This method opens a SqlConnection to do the update.
	''' </summary>
	Friend Shared Sub Update(ByVal intRECNUM As Integer, ByVal intID As Integer, ByVal strDESC As String, ByVal strCOMPANY_NAME As String, ByVal strTRADING_NAME As String, ByVal strADDRESS1 As String, ByVal strADDRESS2 As String, ByVal strSUBURB As String, ByVal strSTATE As String, ByVal strPOSTCODE As String, ByVal strPHONE As String, ByVal strFAX As String, ByVal strEMAIL As String, ByVal strWEB As String, ByVal strACN As String, ByVal strDEALER_LICENCE As String, ByVal strABN As String, ByVal strLOGO As String, ByVal strMBR_NUMBER As String, ByVal strBGLOGO As String, ByVal intSYNC_TOKEN As System.Nullable(Of Integer), ByVal intSYNC_NEW_REC As System.Nullable(Of Integer))
		' This is a full-row update: every column except RECNUM is overwritten with the values
		' passed. A caller changing one field must therefore pass the current values of all the
		' others, or use the ParamArray overloads.
		Try
			' RECNUM is the only key in the WHERE clause and never appears in the SET list, while
			' ID is overwritten like any other column.
			Dim strSQL = "UPDATE [BRANCH] SET [ID] = @ID, [DESC] = @DESC, [COMPANY_NAME] = @COMPANY_NAME, [TRADING_NAME] = @TRADING_NAME, [ADDRESS1] = @ADDRESS1, [ADDRESS2] = @ADDRESS2, [SUBURB] = @SUBURB, [STATE] = @STATE, [POSTCODE] = @POSTCODE, [PHONE] = @PHONE, [FAX] = @FAX, [EMAIL] = @EMAIL, [WEB] = @WEB, [ACN] = @ACN, [DEALER_LICENCE] = @DEALER_LICENCE, [ABN] = @ABN, [LOGO] = @LOGO, [MBR_NUMBER] = @MBR_NUMBER, [BGLOGO] = @BGLOGO, [SYNC_TOKEN] = @SYNC_TOKEN, [SYNC_NEW_REC] = @SYNC_NEW_REC WHERE [RECNUM] = @RECNUM"
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					' When no row has this RECNUM, the statement affects zero rows and no error is
					' raised, because the count returned by ExecuteNonQuery is ignored.
					scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
					scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
					scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
					scCommand.Parameters.Add("@COMPANY_NAME", SqlDbType.VarChar).Value = strCOMPANY_NAME
					scCommand.Parameters.Add("@TRADING_NAME", SqlDbType.VarChar).Value = strTRADING_NAME
					scCommand.Parameters.Add("@ADDRESS1", SqlDbType.VarChar).Value = strADDRESS1
					scCommand.Parameters.Add("@ADDRESS2", SqlDbType.VarChar).Value = strADDRESS2
					scCommand.Parameters.Add("@SUBURB", SqlDbType.VarChar).Value = strSUBURB
					scCommand.Parameters.Add("@STATE", SqlDbType.VarChar).Value = strSTATE
					scCommand.Parameters.Add("@POSTCODE", SqlDbType.VarChar).Value = strPOSTCODE
					scCommand.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
					scCommand.Parameters.Add("@FAX", SqlDbType.VarChar).Value = strFAX
					scCommand.Parameters.Add("@EMAIL", SqlDbType.VarChar).Value = strEMAIL
					scCommand.Parameters.Add("@WEB", SqlDbType.VarChar).Value = strWEB
					If (strACN Is Nothing) Then
						scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = strACN
					End If
					scCommand.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
					scCommand.Parameters.Add("@ABN", SqlDbType.VarChar).Value = strABN
					scCommand.Parameters.Add("@LOGO", SqlDbType.Char).Value = strLOGO
					scCommand.Parameters.Add("@MBR_NUMBER", SqlDbType.Char).Value = strMBR_NUMBER
					scCommand.Parameters.Add("@BGLOGO", SqlDbType.Char).Value = strBGLOGO
					If Not intSYNC_TOKEN.HasValue Then
						scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
					End If
					If Not intSYNC_NEW_REC.HasValue Then
						scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
					End If
					scCommand.ExecuteNonQuery()
				End Using
				scConnection.Close()
			End Using
		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Update failures are wrapped in the same shape as the Insert failures. The two can be
			' told apart only by the message prefix.
			Throw New ApplicationException("clsDbBRANCH.Update: Error updating record in table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Update a record in table [BRANCH]. 
	''' Note: This method opens a SqlConnection to do the update.
	''' </summary>
	Friend Shared Sub Update(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)
		' Only the columns named by the passed parameters are set. Each name without its '@'
		' becomes the column, and @RECNUM picks the row. For example, parameters "@PHONE", "@FAX"
		' and "@RECNUM" give "UPDATE [BRANCH] SET [PHONE] = @PHONE, [FAX] = @FAX WHERE [RECNUM] =
		' @RECNUM".
		Dim strSQL As String
		' Despite its name, this list collects the "[column] = @name" assignments for the SET
		' part, not WHERE conditions.
		Dim alWhereClauses As New List(Of String)

		Try
			For Each sp As SqlParameter In aspParams
				' This ApplicationException is thrown inside the Try, so the general catch wraps
				' it once more. The caller sees the Update prefix followed by the "Parameter name
				' missing" text, with this exception as InnerException.
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				' The column name is the parameter name taken verbatim, apart from the leading
				' '@'. TrimStart removes every leading '@', not just one.
				If sp.ParameterName <> "@RECNUM" Then alWhereClauses.Add("[" & sp.ParameterName.TrimStart("@".ToCharArray) & "] = " & sp.ParameterName)
			Next
			' With no parameters the SET list is empty, and the server rejects it. The
			' caller gets that rejection as the wrapped exception.
			strSQL = "UPDATE [BRANCH] SET " & String.Join(", ", alWhereClauses.ToArray) & " WHERE [RECNUM] = @RECNUM"
			' The SQL text is fully built before the connection is opened, so a bad parameter name
			' fails without contacting the server.
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					' The caller's SqlParameter objects themselves are added to this command, so
					' each must already carry its type and value. If one already belongs to
					' another command's collection, AddRange throws. If @RECNUM is missing, the
					' WHERE clause names an undeclared variable and the server rejects the
					' statement.
					scCommand.Parameters.AddRange(aspParams)
					' As in the full-row Update, zero matching rows is not an error, since the
					' affected count is dropped.
					scCommand.ExecuteNonQuery()
				End Using
				scConnection.Close()
			End Using
		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.Update: Error updating record in table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Update a record in table BRANCH. 
	''' Note: This method uses the SqlConnection passed to do the query.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal intRECNUM As Integer, ByVal intID As Integer, ByVal strDESC As String, ByVal strCOMPANY_NAME As String, ByVal strTRADING_NAME As String, ByVal strADDRESS1 As String, ByVal strADDRESS2 As String, ByVal strSUBURB As String, ByVal strSTATE As String, ByVal strPOSTCODE As String, ByVal strPHONE As String, ByVal strFAX As String, ByVal strEMAIL As String, ByVal strWEB As String, ByVal strACN As String, ByVal strDEALER_LICENCE As String, ByVal strABN As String, ByVal strLOGO As String, ByVal strMBR_NUMBER As String, ByVal strBGLOGO As String, ByVal intSYNC_TOKEN As System.Nullable(Of Integer), ByVal intSYNC_NEW_REC As System.Nullable(Of Integer))
		' This is the same full-row update as the self-connecting overload, but run on the
		' caller's already-open connection, which stays open afterwards. No transaction is given
		' to the command, so it cannot run on a connection that has an open local transaction.
		Try
			Dim strSQL = "UPDATE [BRANCH] SET [ID] = @ID, [DESC] = @DESC, [COMPANY_NAME] = @COMPANY_NAME, [TRADING_NAME] = @TRADING_NAME, [ADDRESS1] = @ADDRESS1, [ADDRESS2] = @ADDRESS2, [SUBURB] = @SUBURB, [STATE] = @STATE, [POSTCODE] = @POSTCODE, [PHONE] = @PHONE, [FAX] = @FAX, [EMAIL] = @EMAIL, [WEB] = @WEB, [ACN] = @ACN, [DEALER_LICENCE] = @DEALER_LICENCE, [ABN] = @ABN, [LOGO] = @LOGO, [MBR_NUMBER] = @MBR_NUMBER, [BGLOGO] = @BGLOGO, [SYNC_TOKEN] = @SYNC_TOKEN, [SYNC_NEW_REC] = @SYNC_NEW_REC WHERE [RECNUM] = @RECNUM"
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
				scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
				scCommand.Parameters.Add("@COMPANY_NAME", SqlDbType.VarChar).Value = strCOMPANY_NAME
				scCommand.Parameters.Add("@TRADING_NAME", SqlDbType.VarChar).Value = strTRADING_NAME
				scCommand.Parameters.Add("@ADDRESS1", SqlDbType.VarChar).Value = strADDRESS1
				scCommand.Parameters.Add("@ADDRESS2", SqlDbType.VarChar).Value = strADDRESS2
				scCommand.Parameters.Add("@SUBURB", SqlDbType.VarChar).Value = strSUBURB
				scCommand.Parameters.Add("@STATE", SqlDbType.VarChar).Value = strSTATE
				scCommand.Parameters.Add("@POSTCODE", SqlDbType.VarChar).Value = strPOSTCODE
				scCommand.Parameters.Add("@PHONE", SqlDbType.VarChar).Value = strPHONE
				scCommand.Parameters.Add("@FAX", SqlDbType.VarChar).Value = strFAX
				scCommand.Parameters.Add("@EMAIL", SqlDbType.VarChar).Value = strEMAIL
				scCommand.Parameters.Add("@WEB", SqlDbType.VarChar).Value = strWEB
				If (strACN Is Nothing) Then
					scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ACN", SqlDbType.VarChar).Value = strACN
				End If
				scCommand.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
				scCommand.Parameters.Add("@ABN", SqlDbType.VarChar).Value = strABN
				scCommand.Parameters.Add("@LOGO", SqlDbType.Char).Value = strLOGO
				scCommand.Parameters.Add("@MBR_NUMBER", SqlDbType.Char).Value = strMBR_NUMBER
				scCommand.Parameters.Add("@BGLOGO", SqlDbType.Char).Value = strBGLOGO
				If Not intSYNC_TOKEN.HasValue Then
					scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
				End If
				If Not intSYNC_NEW_REC.HasValue Then
					scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
				End If
				scCommand.ExecuteNonQuery()
			End Using
		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbBRANCH.Update: Error updating record in table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Update a record in table [BRANCH]. 
	''' Note: This method uses the SqlConnection passed to do the update.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)
		Dim strSQL As String
		Dim alWhereClauses As New List(Of String)

		Try
			' The same name checks as in the self-connecting ParamArray overload run before
			' anything is sent, so a bad name fails without using the caller's connection.
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				If sp.ParameterName <> "@RECNUM" Then alWhereClauses.Add("[" & sp.ParameterName.TrimStart("@".ToCharArray) & "] = " & sp.ParameterName)
			Next
			' An empty parameter list leaves the SET list empty, which the server rejects.
			strSQL = "UPDATE [BRANCH] SET " & String.Join(", ", alWhereClauses.ToArray) & " WHERE [RECNUM] = @RECNUM"
			' The command runs on the caller's connection without a transaction, so that
			' connection must be open and must not have a local transaction pending.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				' The passed parameters join this command's collection, with the same rules as the
				' self-connecting overload: each carries its own type and value, and @RECNUM must
				' be among them.
				scCommand.Parameters.AddRange(aspParams)
				scCommand.ExecuteNonQuery()
			End Using
		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' An error from the caller's connection, the name check or the server is wrapped here,
			' and the connection is left to the caller in whatever state the failure left it.
			Throw New ApplicationException("clsDbBRANCH.Update: Error updating record in table ""BRANCH"": " & ex.Message, ex)
		End Try
	End Sub

End Class
