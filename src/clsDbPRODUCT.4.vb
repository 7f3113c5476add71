' Reads and writes rows of the SQL Server table PRODUCT for this partial class. The update
' overloads either bind every column explicitly or build the SET list from caller-supplied
' parameters, and they run on the caller's open connection and transaction. The read methods open
' their own connection from g_strConnectionString and fill the typed table clsDtPRODUCT through a
' SqlDataAdapter. The single-row readers then return only the first row, cast to clsDrPRODUCT. The
' ParamArray overloads take column names from parameter names by removing the '@', so those names
' must match real columns. Every method rethrows ThreadAbortException as it is and wraps any other
' failure in an ApplicationException, keeping the original as the inner exception.
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports Valtatia.VeltaRio.DownloadUtility.mdlDeclaration
Partial Friend NotInheritable Class clsDbPRODUCT
	''' <summary>
	''' Updates an existing row in the PRODUCT table.
	''' </summary>
	Friend Shared Sub Update( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
	 ByVal intRECNUM As Int32, _
	 ByVal intCOMPANY_ID As Int32, _
	 ByVal intBRANCH_ID As Int32, _
	 ByVal intID As Int32, _
	 ByVal intPRODGRP_ID As Int32, _
	 ByVal intMATRIXL_ID As Int32, _
	 ByVal strITEM_CODE As String, _
	 ByVal strBARCODE As String, _
	 ByVal intSUPPLIER_ID As Int32, _
	 ByVal intSUPERSEDING_ID As Int32, _
	 ByVal strDESC As String, _
	 ByVal strdesc2 As String, _
	 ByVal dtDATE_CREATED As DateTime, _
	 ByVal strTYPE As String, _
	 ByVal shtALTERNATE_COUNT As Int16, _
	 ByVal strUNITS As String, _
	 ByVal intPURCH_PACK_QTY As Int32, _
	 ByVal intSELL_PACK_QTY As Int32, _
	 ByVal intSELL_QTY As Int32, _
	 ByVal decDEPOSIT_CHARGE As Decimal, _
	 ByVal strTRACK_SERIAL_NO As String, _
	 ByVal bytWARRANTY_PERIOD As Byte, _
	 ByVal strSHOWROOM_STOCK As String, _
	 ByVal decCHARGE_HOURS As Decimal, _
	 ByVal decMECHANIC_HOURS As Decimal, _
	 ByVal strFIXED_PRICE As String, _
	 ByVal strKIT As String, _
	 ByVal strjob_type As String, _
	 ByVal strCOMMENTS As String, _
	 ByVal strRO_COMMENTS As String, _
	 ByVal strBUY_IN As String, _
	 ByVal strNO_UPDATE_QTY As String, _
	 ByVal intFRANCHISE_ID As Int32, _
	 ByVal strGST_FREE As String, _
	 ByVal decDUTY_PERCENT As Decimal, _
	 ByVal strGRADE As String, _
	 ByVal strHOLDEN_JOB_CODE As String, _
	 ByVal decWEIGHT As Decimal, _
	 ByVal strPRINT_NOTE As String, _
	 ByVal strPICTURE As String, _
	 ByVal strDISMANTLE As String, _
	 ByVal strSELL_CATEGORY As String, _
	 ByVal strRECONDITIONED As String, _
	 ByVal strNO_WEB As String, _
	 ByVal strWORD_SEARCH As String, _
	 ByVal strBRAND As String, _
	 ByVal strIRN As String, _
	 ByVal strWAREHOUSE_SUPPLIER As String, _
	 ByVal intLOYALTY_PTS_ACC As Int32, _
	 ByVal intLOYALTY_PTS_RED As Int32, _
	 ByVal decSERVICE_CLAIM As [Nullable](Of [Decimal]), _
	 ByVal dtDT_LASTUPDATED As Date, _
	 ByVal strFreightByTruck As String, _
	 ByVal strReplenishCode As String, _
	 ByVal strOnlineComments As String, _
	 ByVal shtWebBookingSeq As Int16, _
	 ByVal intLength_mm As Int32, _
	 ByVal intSALETYPE_ID As Int32, _
	 ByVal strREPCOSKU As String, _
	 ByVal strASHDOWNSKU As String, _
	 ByVal strSERVER_ERROR As String, _
	 ByVal intSYNC_TOKEN As [Nullable](Of Int32), _
	 ByVal intSYNC_NEW_REC As [Nullable](Of Int32) _
	)
		' Overwrites every column of the row whose RECNUM equals intRECNUM, using the caller's
		' connection and transaction. The connection must already be open, and this method never
		' commits, rolls back or closes anything, so the caller decides the transaction's outcome.
		' If no row has that RECNUM, nothing changes and no error is raised, because the count
		' returned by ExecuteNonQuery is not checked.
		Try
			' RECNUM is only used to find the row and is not in the SET list. ID and the other
			' key-like columns are rewritten like any other field, so a stale ID passed in will
			' overwrite that column.
			Const strSqlStatement As String = _
			 "UPDATE [PRODUCT] SET " & _
			  "[COMPANY_ID] = @COMPANY_ID, " & _
			  "[BRANCH_ID] = @BRANCH_ID, " & _
			  "[ID] = @ID, " & _
			  "[PRODGRP_ID] = @PRODGRP_ID, " & _
			  "[MATRIXL_ID] = @MATRIXL_ID, " & _
			  "[ITEM_CODE] = @ITEM_CODE, " & _
			  "[BARCODE] = @BARCODE, " & _
			  "[SUPPLIER_ID] = @SUPPLIER_ID, " & _
			  "[SUPERSEDING_ID] = @SUPERSEDING_ID, " & _
			  "[DESC] = @DESC, " & _
			  "[desc2] = @desc2, " & _
			  "[DATE_CREATED] = @DATE_CREATED, " & _
			  "[TYPE] = @TYPE, " & _
			  "[ALTERNATE_COUNT] = @ALTERNATE_COUNT, " & _
			  "[UNITS] = @UNITS, " & _
			  "[PURCH_PACK_QTY] = @PURCH_PACK_QTY, " & _
			  "[SELL_PACK_QTY] = @SELL_PACK_QTY, " & _
			  "[SELL_QTY] = @SELL_QTY, " & _
			  "[DEPOSIT_CHARGE] = @DEPOSIT_CHARGE, " & _
			  "[TRACK_SERIAL_NO] = @TRACK_SERIAL_NO, " & _
			  "[WARRANTY_PERIOD] = @WARRANTY_PERIOD, " & _
			  "[SHOWROOM_STOCK] = @SHOWROOM_STOCK, " & _
			  "[CHARGE_HOURS] = @CHARGE_HOURS, " & _
			  "[MECHANIC_HOURS] = @MECHANIC_HOURS, " & _
			  "[FIXED_PRICE] = @FIXED_PRICE, " & _
			  "[KIT] = @KIT, " & _
			  "[job_type] = @job_type, " & _
			  "[COMMENTS] = @COMMENTS, " & _
			  "[RO_COMMENTS] = @RO_COMMENTS, " & _
			  "[BUY_IN] = @BUY_IN, " & _
			  "[NO_UPDATE_QTY] = @NO_UPDATE_QTY, " & _
			  "[FRANCHISE_ID] = @FRANCHISE_ID, " & _
			  "[GST_FREE] = @GST_FREE, " & _
			  "[DUTY_PERCENT] = @DUTY_PERCENT, " & _
			  "[GRADE] = @GRADE, " & _
			  "[HOLDEN_JOB_CODE] = @HOLDEN_JOB_CODE, " & _
			  "[WEIGHT] = @WEIGHT, " & _
			  "[PRINT_NOTE] = @PRINT_NOTE, " & _
			  "[PICTURE] = @PICTURE, " & _
			  "[DISMANTLE] = @DISMANTLE, " & _
			  "[SELL_CATEGORY] = @SELL_CATEGORY, " & _
			  "[RECONDITIONED] = @RECONDITIONED, " & _
			  "[NO_WEB] = @NO_WEB, " & _
			  "[WORD_SEARCH] = @WORD_SEARCH, " & _
			  "[BRAND] = @BRAND, " & _
			  "[IRN] = @IRN, " & _
			  "[WAREHOUSE_SUPPLIER] = @WAREHOUSE_SUPPLIER, " & _
			  "[LOYALTY_PTS_ACC] = @LOYALTY_PTS_ACC, " & _
			  "[LOYALTY_PTS_RED] = @LOYALTY_PTS_RED, " & _
			  "[SERVICE_CLAIM] = @SERVICE_CLAIM, " & _
			  "[DT_LASTUPDATED] = @DT_LASTUPDATED, " & _
			  "[FreightByTruck] = @FreightByTruck, " & _
			  "[ReplenishCode] = @ReplenishCode, " & _
			  "[OnlineComments] = @OnlineComments, " & _
			  "[WebBookingSeq] = @WebBookingSeq, " & _
			  "[Length_mm] = @Length_mm, " & _
			  "[SALETYPE_ID] = @SALETYPE_ID, " & _
			  "[REPCOSKU] = @REPCOSKU, " & _
			  "[ASHDOWNSKU] = @ASHDOWNSKU, " & _
			  "[SERVER_ERROR] = @SERVER_ERROR, " & _
			  "[SYNC_TOKEN] = @SYNC_TOKEN, " & _
			  "[SYNC_NEW_REC] = @SYNC_NEW_REC " & _
			 "WHERE [RECNUM] = @RECNUM"

			Using cmdCommand As New SqlClient.SqlCommand(strSqlStatement, scConnection, stTransaction)
				' SqlClient binds parameters by name, so adding @RECNUM first while it appears
				' last in the statement is fine. Each name added here must match a placeholder in
				' strSqlStatement exactly, or the server reports a parameter that was not
				' supplied.
				cmdCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
				cmdCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
				cmdCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
				cmdCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
				cmdCommand.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
				cmdCommand.Parameters.Add("@MATRIXL_ID", SqlDbType.Int).Value = intMATRIXL_ID
				cmdCommand.Parameters.Add("@ITEM_CODE", SqlDbType.VarChar).Value = strITEM_CODE
				cmdCommand.Parameters.Add("@BARCODE", SqlDbType.VarChar).Value = strBARCODE
				cmdCommand.Parameters.Add("@SUPPLIER_ID", SqlDbType.Int).Value = intSUPPLIER_ID
				cmdCommand.Parameters.Add("@SUPERSEDING_ID", SqlDbType.Int).Value = intSUPERSEDING_ID
				' Among the plain string arguments, only the description is checked this way:
				' Nothing is turned into DBNull.Value so the column is written as SQL NULL.
				If (strDESC Is Nothing) Then
					cmdCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
				Else
					cmdCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
				End If
				cmdCommand.Parameters.Add("@desc2", SqlDbType.VarChar).Value = strdesc2
				cmdCommand.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
				cmdCommand.Parameters.Add("@TYPE", SqlDbType.[Char]).Value = strTYPE
				' ALTERNATE_COUNT and WebBookingSeq arrive as Int16, so only values from -32768 to
				' 32767 can reach this call; any wider value would overflow in the caller's
				' conversion first.
				cmdCommand.Parameters.Add("@ALTERNATE_COUNT", SqlDbType.SmallInt).Value = shtALTERNATE_COUNT
				cmdCommand.Parameters.Add("@UNITS", SqlDbType.[Char]).Value = strUNITS
				cmdCommand.Parameters.Add("@PURCH_PACK_QTY", SqlDbType.Int).Value = intPURCH_PACK_QTY
				cmdCommand.Parameters.Add("@SELL_PACK_QTY", SqlDbType.Int).Value = intSELL_PACK_QTY
				cmdCommand.Parameters.Add("@SELL_QTY", SqlDbType.Int).Value = intSELL_QTY
				cmdCommand.Parameters.Add("@DEPOSIT_CHARGE", SqlDbType.[Decimal]).Value = decDEPOSIT_CHARGE
				cmdCommand.Parameters.Add("@TRACK_SERIAL_NO", SqlDbType.[Char]).Value = strTRACK_SERIAL_NO
				' Byte maps to TinyInt, so the parameter type itself limits the warranty period to
				' 0 through 255.
				cmdCommand.Parameters.Add("@WARRANTY_PERIOD", SqlDbType.TinyInt).Value = bytWARRANTY_PERIOD
				cmdCommand.Parameters.Add("@SHOWROOM_STOCK", SqlDbType.[Char]).Value = strSHOWROOM_STOCK
				cmdCommand.Parameters.Add("@CHARGE_HOURS", SqlDbType.[Decimal]).Value = decCHARGE_HOURS
				cmdCommand.Parameters.Add("@MECHANIC_HOURS", SqlDbType.[Decimal]).Value = decMECHANIC_HOURS
				cmdCommand.Parameters.Add("@FIXED_PRICE", SqlDbType.[Char]).Value = strFIXED_PRICE
				cmdCommand.Parameters.Add("@KIT", SqlDbType.[Char]).Value = strKIT
				cmdCommand.Parameters.Add("@job_type", SqlDbType.[Char]).Value = strjob_type
				cmdCommand.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
				cmdCommand.Parameters.Add("@RO_COMMENTS", SqlDbType.VarChar).Value = strRO_COMMENTS
				cmdCommand.Parameters.Add("@BUY_IN", SqlDbType.[Char]).Value = strBUY_IN
				cmdCommand.Parameters.Add("@NO_UPDATE_QTY", SqlDbType.[Char]).Value = strNO_UPDATE_QTY
				cmdCommand.Parameters.Add("@FRANCHISE_ID", SqlDbType.Int).Value = intFRANCHISE_ID
				cmdCommand.Parameters.Add("@GST_FREE", SqlDbType.[Char]).Value = strGST_FREE
				cmdCommand.Parameters.Add("@DUTY_PERCENT", SqlDbType.[Decimal]).Value = decDUTY_PERCENT
				cmdCommand.Parameters.Add("@GRADE", SqlDbType.[Char]).Value = strGRADE
				cmdCommand.Parameters.Add("@HOLDEN_JOB_CODE", SqlDbType.VarChar).Value = strHOLDEN_JOB_CODE
				cmdCommand.Parameters.Add("@WEIGHT", SqlDbType.[Decimal]).Value = decWEIGHT
				cmdCommand.Parameters.Add("@PRINT_NOTE", SqlDbType.[Char]).Value = strPRINT_NOTE
				cmdCommand.Parameters.Add("@PICTURE", SqlDbType.[Char]).Value = strPICTURE
				cmdCommand.Parameters.Add("@DISMANTLE", SqlDbType.[Char]).Value = strDISMANTLE
				cmdCommand.Parameters.Add("@SELL_CATEGORY", SqlDbType.[Char]).Value = strSELL_CATEGORY
				cmdCommand.Parameters.Add("@RECONDITIONED", SqlDbType.[Char]).Value = strRECONDITIONED
				cmdCommand.Parameters.Add("@NO_WEB", SqlDbType.[Char]).Value = strNO_WEB
				cmdCommand.Parameters.Add("@WORD_SEARCH", SqlDbType.VarChar).Value = strWORD_SEARCH
				cmdCommand.Parameters.Add("@BRAND", SqlDbType.VarChar).Value = strBRAND
				cmdCommand.Parameters.Add("@IRN", SqlDbType.VarChar).Value = strIRN
				cmdCommand.Parameters.Add("@WAREHOUSE_SUPPLIER", SqlDbType.[Char]).Value = strWAREHOUSE_SUPPLIER
				cmdCommand.Parameters.Add("@LOYALTY_PTS_ACC", SqlDbType.Int).Value = intLOYALTY_PTS_ACC
				cmdCommand.Parameters.Add("@LOYALTY_PTS_RED", SqlDbType.Int).Value = intLOYALTY_PTS_RED
				' A Nullable with no value becomes DBNull.Value so the column is set to SQL NULL.
				' A Nullable with a value is boxed as a plain Decimal and sent as that number.
				If Not decSERVICE_CLAIM.HasValue Then
					cmdCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = DBNull.Value
				Else
					cmdCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = decSERVICE_CLAIM
				End If
				cmdCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
				cmdCommand.Parameters.Add("@FreightByTruck", SqlDbType.[Char]).Value = strFreightByTruck
				cmdCommand.Parameters.Add("@ReplenishCode", SqlDbType.[Char]).Value = strReplenishCode
				cmdCommand.Parameters.Add("@OnlineComments", SqlDbType.VarChar).Value = strOnlineComments
				cmdCommand.Parameters.Add("@WebBookingSeq", SqlDbType.SmallInt).Value = shtWebBookingSeq
				cmdCommand.Parameters.Add("@Length_mm", SqlDbType.Int).Value = intLength_mm
				cmdCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
				cmdCommand.Parameters.Add("@REPCOSKU", SqlDbType.VarChar).Value = strREPCOSKU
				cmdCommand.Parameters.Add("@ASHDOWNSKU", SqlDbType.VarChar).Value = strASHDOWNSKU
				cmdCommand.Parameters.Add("@SERVER_ERROR", SqlDbType.[Char]).Value = strSERVER_ERROR
				' The two sync columns follow the same pattern: Nothing writes NULL, while 0 is a
				' real value and is stored as 0. To clear these columns, callers must pass Nothing
				' rather than 0.
				If Not intSYNC_TOKEN.HasValue Then
					cmdCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
				Else
					cmdCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
				End If
				If Not intSYNC_NEW_REC.HasValue Then
					cmdCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
				Else
					cmdCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
				End If

				cmdCommand.ExecuteNonQuery()
			End Using
		Catch ex As Threading.ThreadAbortException
			' ThreadAbortException is passed on unwrapped, so an aborting thread is not reported
			' as a data error.
			Throw
		Catch ex As Exception
			' Every other failure is wrapped in an ApplicationException, whether it comes from
			' building parameters, a conversion or the server itself. The message names the method
			' and table, and InnerException keeps the original exception, for example a
			' SqlException with its error number.
			Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record" & " in table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Updates an existing row in the PRODUCT table.
	''' </summary>
	Friend Shared Sub Update( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
	 ByVal ParamArray aspParams() As SqlParameter)
		' Updates only the columns named by the caller's parameters, in the row identified by
		' @RECNUM, on the caller's open connection and transaction. The caller must include a
		' parameter named @RECNUM because the WHERE clause always refers to it. The caller must
		' also pass at least one other parameter; otherwise the SET list is empty, the server
		' rejects the statement, and the error comes back as the wrapped ApplicationException
		' below.
		Dim strSqlSetList As List(Of String) = New List(Of String)

		Try
			For Each spParam As SqlParameter In aspParams
				' The '@' check runs before anything is sent to the server. A name such as "BRAND"
				' throws inside the Try, so it is caught below and returned wrapped in the outer
				' ApplicationException, with this message as the inner one.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " & "Parameter: " & spParam.ParameterName)
				Else
					' For example, a parameter "@BRAND" adds "[BRAND] = @BRAND", and "@BRAND", "@ID"
					' and "@RECNUM" give "UPDATE [PRODUCT] SET [BRAND] = @BRAND, [ID] = @ID WHERE [RECNUM]
					' = @RECNUM".
					If spParam.ParameterName <> "@RECNUM" Then strSqlSetList.Add("[" & spParam.ParameterName.TrimStart(New [Char]() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next

			' @RECNUM is kept out of the SET list above but bound in this WHERE clause. The order
			' of aspParams only affects the order of the SET entries, not which row is updated.
			Dim strSqlStatement As String = "UPDATE [PRODUCT] SET " & String.Join(", ", strSqlSetList.ToArray()) & " WHERE [RECNUM] = @RECNUM"

			Using cmdCommand As New SqlClient.SqlCommand(strSqlStatement, scConnection, stTransaction)
				' The caller's own SqlParameter objects are attached to this command rather than
				' copied, so their names, types and values are sent exactly as given.
				cmdCommand.Parameters.AddRange(aspParams)
				cmdCommand.ExecuteNonQuery()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record" & " in table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Returns a single typed DataRow object from the PRODUCT table.
	''' </summary>
	''' <returns>A clsDrPRODUCT object containing the requested 
	''' data, or a null reference (nothing in Visual Basic) if no 
	''' rows matched the specified condition.</returns>
	Friend Shared Function GetDataRow() As clsDbPRODUCT.clsDrPRODUCT
		' Reads the whole PRODUCT table into a fresh typed table, with no WHERE clause, and
		' returns only its first row, or Nothing when the table is empty. There is no ORDER BY, so
		' the server decides which row comes first and callers cannot rely on getting a particular
		' product.
		Dim drPRODUCT As clsDbPRODUCT.clsDrPRODUCT = Nothing

		Try
			' SqlDataAdapter.Fill matches these result columns to the typed table's columns by
			' name, so this list and clsDtPRODUCT have to agree on names.
			Const strSqlQuery As String = _
			 "SELECT " & _
			  "[RECNUM], " & _
			  "[COMPANY_ID], " & _
			  "[BRANCH_ID], " & _
			  "[ID], " & _
			  "[PRODGRP_ID], " & _
			  "[MATRIXL_ID], " & _
			  "[ITEM_CODE], " & _
			  "[BARCODE], " & _
			  "[SUPPLIER_ID], " & _
			  "[SUPERSEDING_ID], " & _
			  "[DESC], " & _
			  "[desc2], " & _
			  "[DATE_CREATED], " & _
			  "[TYPE], " & _
			  "[ALTERNATE_COUNT], " & _
			  "[UNITS], " & _
			  "[PURCH_PACK_QTY], " & _
			  "[SELL_PACK_QTY], " & _
			  "[SELL_QTY], " & _
			  "[DEPOSIT_CHARGE], " & _
			  "[TRACK_SERIAL_NO], " & _
			  "[WARRANTY_PERIOD], " & _
			  "[SHOWROOM_STOCK], " & _
			  "[CHARGE_HOURS], " & _
			  "[MECHANIC_HOURS], " & _
			  "[FIXED_PRICE], " & _
			  "[KIT], " & _
			  "[job_type], " & _
			  "[COMMENTS], " & _
			  "[RO_COMMENTS], " & _
			  "[BUY_IN], " & _
			  "[NO_UPDATE_QTY], " & _
			  "[FRANCHISE_ID], " & _
			  "[GST_FREE], " & _
			  "[DUTY_PERCENT], " & _
			  "[GRADE], " & _
			  "[HOLDEN_JOB_CODE], " & _
			  "[WEIGHT], " & _
			  "[PRINT_NOTE], " & _
			  "[PICTURE], " & _
			  "[DISMANTLE], " & _
			  "[SELL_CATEGORY], " & _
			  "[RECONDITIONED], " & _
			  "[NO_WEB], " & _
			  "[WORD_SEARCH], " & _
			  "[BRAND], " & _
			  "[IRN], " & _
			  "[WAREHOUSE_SUPPLIER], " & _
			  "[LOYALTY_PTS_ACC], " & _
			  "[LOYALTY_PTS_RED], " & _
			  "[SERVICE_CLAIM], " & _
			  "[DT_LASTUPDATED], " & _
			  "[FreightByTruck], " & _
			  "[ReplenishCode], " & _
			  "[OnlineComments], " & _
			  "[WebBookingSeq], " & _
			  "[Length_mm], " & _
			  "[SALETYPE_ID], " & _
			  "[REPCOSKU], " & _
			  "[ASHDOWNSKU], " & _
			  "[SERVER_ERROR], " & _
			  "[SYNC_TOKEN], " & _
			  "[SYNC_NEW_REC] " & _
			 "FROM [PRODUCT]"

			' The read uses its own connection from the shared g_strConnectionString, independent
			' of any connection or transaction a caller holds. The Using blocks release the
			' command, adapter and connection even when Fill throws.
			Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
				cnDb.Open()
				Using cmdCommand As New SqlClient.SqlCommand(strSqlQuery, cnDb)
					Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
						Using dtPRODUCT As New clsDbPRODUCT.clsDtPRODUCT()
							' Fill loads every row of the result, not just the first, so the cost
							' grows with the table's size even though only one row is kept.
							daAdapter.Fill(dtPRODUCT)
							If (dtPRODUCT.Rows.Count > 0) Then
								' The cast relies on the typed table creating its rows as
								' clsDrPRODUCT. Only the first row is taken; any further rows are
								' dropped with the table.
								drPRODUCT = CType(dtPRODUCT.Rows(0), clsDbPRODUCT.clsDrPRODUCT)
							End If
						End Using
					End Using
				End Using
				cnDb.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

		' Errors throw instead of returning, so reaching this line with Nothing always means the
		' query returned no rows.
		Return drPRODUCT
	End Function

	''' <summary>
	''' Returns a single typed DataRow object from the PRODUCT table.
	''' </summary>
	''' <returns>A clsDrPRODUCT object containing the requested 
	''' data, or a null reference (nothing in Visual Basic) if no 
	''' rows matched the specified condition.</returns>
	Friend Shared Function GetDataRow( _
	 ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
	 As clsDbPRODUCT.clsDrPRODUCT
		' Works like the parameterless overload, but narrows the query with a WHERE clause built
		' from the caller's parameters, each an equality test, joined with AND. For example,
		' "@BRANCH_ID" = 3 and "@ITEM_CODE" = "X1" give "WHERE [BRANCH_ID] = @BRANCH_ID AND
		' [ITEM_CODE] = @ITEM_CODE", and the first matching row is returned. With no parameters no
		' WHERE is added, so it behaves like the parameterless overload.
		Dim drPRODUCT As clsDbPRODUCT.clsDrPRODUCT = Nothing
		Dim strSqlQuery As String
		Dim strSqlWhereList As List(Of String) = New List(Of String)

		Try
			strSqlQuery = _
			 "SELECT " & _
			  "[RECNUM], " & _
			  "[COMPANY_ID], " & _
			  "[BRANCH_ID], " & _
			  "[ID], " & _
			  "[PRODGRP_ID], " & _
			  "[MATRIXL_ID], " & _
			  "[ITEM_CODE], " & _
			  "[BARCODE], " & _
			  "[SUPPLIER_ID], " & _
			  "[SUPERSEDING_ID], " & _
			  "[DESC], " & _
			  "[desc2], " & _
			  "[DATE_CREATED], " & _
			  "[TYPE], " & _
			  "[ALTERNATE_COUNT], " & _
			  "[UNITS], " & _
			  "[PURCH_PACK_QTY], " & _
			  "[SELL_PACK_QTY], " & _
			  "[SELL_QTY], " & _
			  "[DEPOSIT_CHARGE], " & _
			  "[TRACK_SERIAL_NO], " & _
			  "[WARRANTY_PERIOD], " & _
			  "[SHOWROOM_STOCK], " & _
			  "[CHARGE_HOURS], " & _
			  "[MECHANIC_HOURS], " & _
			  "[FIXED_PRICE], " & _
			  "[KIT], " & _
			  "[job_type], " & _
			  "[COMMENTS], " & _
			  "[RO_COMMENTS], " & _
			  "[BUY_IN], " & _
			  "[NO_UPDATE_QTY], " & _
			  "[FRANCHISE_ID], " & _
			  "[GST_FREE], " & _
			  "[DUTY_PERCENT], " & _
			  "[GRADE], " & _
			  "[HOLDEN_JOB_CODE], " & _
			  "[WEIGHT], " & _
			  "[PRINT_NOTE], " & _
			  "[PICTURE], " & _
			  "[DISMANTLE], " & _
			  "[SELL_CATEGORY], " & _
			  "[RECONDITIONED], " & _
			  "[NO_WEB], " & _
			  "[WORD_SEARCH], " & _
			  "[BRAND], " & _
			  "[IRN], " & _
			  "[WAREHOUSE_SUPPLIER], " & _
			  "[LOYALTY_PTS_ACC], " & _
			  "[LOYALTY_PTS_RED], " & _
			  "[SERVICE_CLAIM], " & _
			  "[DT_LASTUPDATED], " & _
			  "[FreightByTruck], " & _
			  "[ReplenishCode], " & _
			  "[OnlineComments], " & _
			  "[WebBookingSeq], " & _
			  "[Length_mm], " & _
			  "[SALETYPE_ID], " & _
			  "[REPCOSKU], " & _
			  "[ASHDOWNSKU], " & _
			  "[SERVER_ERROR], " & _
			  "[SYNC_TOKEN], " & _
			  "[SYNC_NEW_REC] " & _
			 "FROM [PRODUCT]"

			For Each spParam As SqlParameter In aspParams
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " & "Parameter: " & spParam.ParameterName)
				Else
					' Trim removes '@' from both ends, which turns the parameter name into the
					' column name. That name goes into the SQL text as it stands, so it must be an
					' existing column of PRODUCT.
					strSqlWhereList.Add("[" & spParam.ParameterName.Trim(New [Char]() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			' WHERE is appended only when there is at least one condition, so an empty ParamArray
			' gives the plain unfiltered query rather than a dangling " WHERE ".
			If (strSqlWhereList.Count > 0) Then
				strSqlQuery = strSqlQuery & " WHERE " & Join(strSqlWhereList.ToArray(), " AND ")
			End If

			Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
				cnDb.Open()
				Using cmdCommand As New SqlClient.SqlCommand(strSqlQuery, cnDb)
					' The same SqlParameter objects that produced the WHERE text are bound here,
					' so every placeholder in the query gets a value.
					cmdCommand.Parameters.AddRange(aspParams)
					Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
						Using dtPRODUCT As New clsDbPRODUCT.clsDtPRODUCT()
							daAdapter.Fill(dtPRODUCT)
							If (dtPRODUCT.Rows.Count > 0) Then
								drPRODUCT = CType(dtPRODUCT.Rows(0), clsDbPRODUCT.clsDrPRODUCT)
							End If
						End Using
					End Using
				End Using
				cnDb.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

		Return drPRODUCT
	End Function

	''' <summary>
	''' Returns a single typed DataRow object from the PRODUCT table.
	''' "LIKE" comparisons are made for all string parameters.
	''' </summary>
	''' <returns>A clsDrPRODUCT object containing the requested 
	''' data, or a null reference (nothing in Visual Basic) if no 
	''' rows matched the specified condition.</returns>
	Friend Shared Function GetDataRowLike( _
	 ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
	 As clsDbPRODUCT.clsDrPRODUCT
		' Same as the filtered GetDataRow, except that any parameter whose Value is a String is
		' compared with LIKE instead of =, so the caller can put SQL wildcards into the value. For
		' example, "@ITEM_CODE" = "AB%" and "@BRANCH_ID" = 3 give "WHERE [ITEM_CODE] LIKE
		' @ITEM_CODE AND [BRANCH_ID] = @BRANCH_ID", which matches item codes starting with AB in
		' branch 3. A string with no % or _ matches the whole value, much as = would.
		Dim drPRODUCT As clsDbPRODUCT.clsDrPRODUCT = Nothing
		Dim strSqlQuery As String
		Dim strSqlWhereList As List(Of String) = New List(Of String)

		Try
			strSqlQuery = _
			 "SELECT " & _
			  "[RECNUM], " & _
			  "[COMPANY_ID], " & _
			  "[BRANCH_ID], " & _
			  "[ID], " & _
			  "[PRODGRP_ID], " & _
			  "[MATRIXL_ID], " & _
			  "[ITEM_CODE], " & _
			  "[BARCODE], " & _
			  "[SUPPLIER_ID], " & _
			  "[SUPERSEDING_ID], " & _
			  "[DESC], " & _
			  "[desc2], " & _
			  "[DATE_CREATED], " & _
			  "[TYPE], " & _
			  "[ALTERNATE_COUNT], " & _
			  "[UNITS], " & _
			  "[PURCH_PACK_QTY], " & _
			  "[SELL_PACK_QTY], " & _
			  "[SELL_QTY], " & _
			  "[DEPOSIT_CHARGE], " & _
			  "[TRACK_SERIAL_NO], " & _
			  "[WARRANTY_PERIOD], " & _
			  "[SHOWROOM_STOCK], " & _
			  "[CHARGE_HOURS], " & _
			  "[MECHANIC_HOURS], " & _
			  "[FIXED_PRICE], " & _
			  "[KIT], " & _
			  "[job_type], " & _
			  "[COMMENTS], " & _
			  "[RO_COMMENTS], " & _
			  "[BUY_IN], " & _
			  "[NO_UPDATE_QTY], " & _
			  "[FRANCHISE_ID], " & _
			  "[GST_FREE], " & _
			  "[DUTY_PERCENT], " & _
			  "[GRADE], " & _
			  "[HOLDEN_JOB_CODE], " & _
			  "[WEIGHT], " & _
			  "[PRINT_NOTE], " & _
			  "[PICTURE], " & _
			  "[DISMANTLE], " & _
			  "[SELL_CATEGORY], " & _
			  "[RECONDITIONED], " & _
			  "[NO_WEB], " & _
			  "[WORD_SEARCH], " & _
			  "[BRAND], " & _
			  "[IRN], " & _
			  "[WAREHOUSE_SUPPLIER], " & _
			  "[LOYALTY_PTS_ACC], " & _
			  "[LOYALTY_PTS_RED], " & _
			  "[SERVICE_CLAIM], " & _
			  "[DT_LASTUPDATED], " & _
			  "[FreightByTruck], " & _
			  "[ReplenishCode], " & _
			  "[OnlineComments], " & _
			  "[WebBookingSeq], " & _
			  "[Length_mm], " & _
			  "[SALETYPE_ID], " & _
			  "[REPCOSKU], " & _
			  "[ASHDOWNSKU], " & _
			  "[SERVER_ERROR], " & _
			  "[SYNC_TOKEN], " & _
			  "[SYNC_NEW_REC] " & _
			 "FROM [PRODUCT]"

			For Each spParam As SqlParameter In aspParams
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " & "Parameter: " & spParam.ParameterName)
				Else
					' The test looks at the runtime type of Value, not at the parameter's
					' SqlDbType. A VarChar parameter holding DBNull.Value or Nothing therefore
					' still gets "=".
					If (TypeOf spParam.Value Is String) Then
						strSqlWhereList.Add("[" & spParam.ParameterName.Trim(New [Char]() {"@"c}) & "] LIKE " & spParam.ParameterName)
					Else
						strSqlWhereList.Add("[" & spParam.ParameterName.Trim(New [Char]() {"@"c}) & "] = " & spParam.ParameterName)
					End If
				End If
			Next
			If (strSqlWhereList.Count > 0) Then
				strSqlQuery = strSqlQuery & " WHERE " & Join(strSqlWhereList.ToArray(), " AND ")
			End If

			Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
				cnDb.Open()
				Using cmdCommand As New SqlClient.SqlCommand(strSqlQuery, cnDb)
					cmdCommand.Parameters.AddRange(aspParams)
					Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
						Using dtPRODUCT As New clsDbPRODUCT.clsDtPRODUCT()
							daAdapter.Fill(dtPRODUCT)
							If (dtPRODUCT.Rows.Count > 0) Then
								drPRODUCT = CType(dtPRODUCT.Rows(0), clsDbPRODUCT.clsDrPRODUCT)
							End If
						End Using
					End Using
				End Using
				cnDb.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

		Return drPRODUCT
	End Function


	''' <summary>
	''' Returns a typed DataTable object from the PRODUCT table.
	''' </summary>
	''' <returns>A clsDtPRODUCT object containing all
	''' rows from the table, or a DataTable with no rows if none matched.</returns>
	Friend Shared Function GetDataTable() As clsDbPRODUCT.clsDtPRODUCT
		' Returns every row of PRODUCT in a new typed table, with no filter and no ordering. If
		' the table is empty the result is a table with zero rows, never Nothing. Unlike the
		' single-row readers, the table is not in a Using block because it is handed to the
		' caller, who then owns it and must dispose of it.
		Dim dtPRODUCT As clsDbPRODUCT.clsDtPRODUCT

		Try
			Const strSqlQuery As String = _
			 "SELECT " & _
			  "[RECNUM], " & _
			  "[COMPANY_ID], " & _
			  "[BRANCH_ID], " & _
			  "[ID], " & _
			  "[PRODGRP_ID], " & _
			  "[MATRIXL_ID], " & _
			  "[ITEM_CODE], " & _
			  "[BARCODE], " & _
			  "[SUPPLIER_ID], " & _
			  "[SUPERSEDING_ID], " & _
			  "[DESC], " & _
			  "[desc2], " & _
			  "[DATE_CREATED], " & _
			  "[TYPE], " & _
			  "[ALTERNATE_COUNT], " & _
			  "[UNITS], " & _
			  "[PURCH_PACK_QTY], " & _
			  "[SELL_PACK_QTY], " & _
			  "[SELL_QTY], " & _
			  "[DEPOSIT_CHARGE], " & _
			  "[TRACK_SERIAL_NO], " & _
			  "[WARRANTY_PERIOD], " & _
			  "[SHOWROOM_STOCK], " & _
			  "[CHARGE_HOURS], " & _
			  "[MECHANIC_HOURS], " & _
			  "[FIXED_PRICE], " & _
			  "[KIT], " & _
			  "[job_type], " & _
			  "[COMMENTS], " & _
			  "[RO_COMMENTS], " & _
			  "[BUY_IN], " & _
			  "[NO_UPDATE_QTY], " & _
			  "[FRANCHISE_ID], " & _
			  "[GST_FREE], " & _
			  "[DUTY_PERCENT], " & _
			  "[GRADE], " & _
			  "[HOLDEN_JOB_CODE], " & _
			  "[WEIGHT], " & _
			  "[PRINT_NOTE], " & _
			  "[PICTURE], " & _
			  "[DISMANTLE], " & _
			  "[SELL_CATEGORY], " & _
			  "[RECONDITIONED], " & _
			  "[NO_WEB], " & _
			  "[WORD_SEARCH], " & _
			  "[BRAND], " & _
			  "[IRN], " & _
			  "[WAREHOUSE_SUPPLIER], " & _
			  "[LOYALTY_PTS_ACC], " & _
			  "[LOYALTY_PTS_RED], " & _
			  "[SERVICE_CLAIM], " & _
			  "[DT_LASTUPDATED], " & _
			  "[FreightByTruck], " & _
			  "[ReplenishCode], " & _
			  "[OnlineComments], " & _
			  "[WebBookingSeq], " & _
			  "[Length_mm], " & _
			  "[SALETYPE_ID], " & _
			  "[REPCOSKU], " & _
			  "[ASHDOWNSKU], " & _
			  "[SERVER_ERROR], " & _
			  "[SYNC_TOKEN], " & _
			  "[SYNC_NEW_REC] " & _
			 "FROM [PRODUCT]"

			Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
				cnDb.Open()
				Using cmdCommand As New SqlClient.SqlCommand(strSqlQuery, cnDb)
					Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
						' The table is created only after the connection opens and the command is
						' built, so a connection failure throws before any table exists. Every
						' error path throws, so dtPRODUCT is always assigned by the time the
						' Return below is reached.
						dtPRODUCT = New clsDbPRODUCT.clsDtPRODUCT()
						daAdapter.Fill(dtPRODUCT)
					End Using
				End Using
				cnDb.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

		Return dtPRODUCT
	End Function

End Class
