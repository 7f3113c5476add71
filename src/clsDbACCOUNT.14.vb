' Reads rows of the ACCOUNT table into typed in-memory containers: either a clsDtACCOUNT table or
' a clsDsACCOUNT set filled under the table name "ACCOUNT". Every method starts from the same
' fixed column list and may add a WHERE clause built from the caller's SqlParameter names and an
' ORDER BY text taken verbatim. It then runs the query through a SqlDataAdapter on the given
' connection and optional transaction. A filter parameter both names the column and binds the
' value, so "@CODE" filters [CODE]. The Like variants compare string values with LIKE, while the
' others compare every value with =; failures other than a thread abort come back as an
' ApplicationException wrapping the original error.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbACCOUNT

#Region " Methods "
	
#Region " GetDataTableLike "
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtACCOUNT
		Try
			Dim dt As clsDtACCOUNT
			Dim aspParam As SqlParameter
			' Holds one condition per parameter; the conditions are later joined with AND, so a
			' row must satisfy all of them.
			Dim aswhere As New List(Of String)

			' The same column list is repeated in each method of this file, so adding or removing
			' a column means changing every copy.
			Dim strSql As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
			For Each aspParam In aspParams
				' The name check runs inside the Try, so this exception is itself caught below and
				' comes back wrapped inside another ApplicationException.
				If Not (aspParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				' TypeOf on a Nothing value is False, so a parameter with no value, or with
				' DBNull.Value, falls to the = branch rather than LIKE.
				If TypeOf (aspParam.Value) Is String Then
					' Trim strips '@' from both ends of the name, so "@CODE" yields the column
					' [CODE]. The name placed after LIKE keeps its '@' so it binds to this same
					' parameter, and wildcards such as % go in the value, not the SQL text.
					aswhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
				Else
					aswhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
				End If
			Next
			' With no parameters the list stays empty and no WHERE is emitted, so every row is
			' read.
			If aswhere.Count > 0 Then strSql &= " WHERE " & Join(aswhere.ToArray, " AND ")

			' ORDER BY must follow the WHERE clause, so it is appended only after the filter.
			' strOrderBy is inserted as written and must be a valid sort list such as "[CODE]
			' DESC". An empty string leaves a bare ORDER BY, which fails at execution and is
			' reported through the wrapper below.
			strSql &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				' The placeholders built above match these parameter names exactly, so each
				' parameter binds to its own condition. A SqlParameter may belong to only one
				' command's parameter collection at a time, so each call needs parameter objects
				' not already added to another command.
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					dt = New clsDtACCOUNT()
					' Fill opens the connection if it is closed and closes it again afterwards.
					' When a transaction is passed, the connection must already be open, and it is
					' left open.
					sdaAdapter.Fill(dt)
				End Using
			End Using

			Return (dt)

		Catch exThread As System.Threading.ThreadAbortException
			' A thread abort is rethrown as is, so the general handler below does not wrap it.
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException, and its message is also appended
			' to the text, so the cause shows without unwrapping.
			Throw New ApplicationException("clsDbACCOUNT.GetDataTable: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
		End Try
	End Function
#End Region
	
#Region " GetDataSet "
	''' <summary>
	''' Unfiltered, unsorted read of the whole ACCOUNT table into a clsDsACCOUNT set; without ORDER
	''' BY the database returns rows in no guaranteed order.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsACCOUNT
		Try
			Dim ds As clsDsACCOUNT

			Dim strSql As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					ds = New clsDsACCOUNT()
					' Rows go to the set's table named "ACCOUNT"; the name given here decides
					' which table of the set receives them.
					sdaAdapter.Fill(ds, "ACCOUNT")
				End Using
			End Using

			Return (ds)

		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Get all ACCOUNT records to a DataSet, sorted by a field
	''' </summary>
	''' <param name="strOrderBy"></param>
	''' <param name="scConnection"></param>
	''' <param name="stTransaction">Transaction to enlist within, or Null</param>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsACCOUNT
		' Same as the unfiltered read above, but the sort text is concatenated directly onto the
		' query. With no WHERE clause the statement ends "FROM [ACCOUNT] ORDER BY " followed by
		' strOrderBy.
		Try
			Dim ds As clsDsACCOUNT

			Dim strSql As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT] ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					ds = New clsDsACCOUNT()
					' As in the other DataSet methods, the table name "ACCOUNT" routes the rows
					' into the typed set's ACCOUNT table.
					sdaAdapter.Fill(ds, "ACCOUNT")
				End Using
			End Using

			Return (ds)

		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Get filtered ACCOUNT records to a DataSet
	''' </summary>
	''' <param name="scConnection"></param>
	''' <param name="stTransaction">Transaction to enlist within, or Null</param>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsACCOUNT
		' Exact-match filtered read into a clsDsACCOUNT set; every parameter, string or not, is
		' compared with =.
		Try

			Dim ds As clsDsACCOUNT
			Dim aspParam As SqlParameter
			Dim aswhere As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
			For Each aspParam In aspParams
				If Not (aspParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				' Unlike the Like variants, a string value is compared with =, so "AB%" matches
				' only the literal text "AB%" and not codes beginning with AB.
				aswhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
			Next
			' Zero parameters leave out the WHERE clause, so this overload then returns the same
			' rows as the parameterless GetDataSet.
			If aswhere.Count > 0 Then strSql &= " WHERE " & Join(aswhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					ds = New clsDsACCOUNT()
					' One adapter call reads all matching rows into the new set; nothing is cached
					' between calls, so each call queries the database again.
					sdaAdapter.Fill(ds, "ACCOUNT")
				End Using
			End Using

			Return (ds)

		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Get filtered ACCOUNT records to a DataSet, sorted by a field
	''' </summary>
	''' <param name="strOrderBy"></param>
	''' <param name="scConnection"></param>
	''' <param name="stTransaction">Transaction to enlist within, or Null</param>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsACCOUNT
		' Combines the exact-match filter of the overload above with the sorting of
		' GetDataSetSort. The WHERE clause is built first so that the ORDER BY can be appended
		' after it.
		Try
			Dim ds As clsDsACCOUNT
			Dim aspParam As SqlParameter
			Dim aswhere As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
			For Each aspParam In aspParams
				If Not (aspParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				aswhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
			Next
			If aswhere.Count > 0 Then strSql &= " WHERE " & Join(aswhere.ToArray, " AND ")

			' Example: @BRANCH_ID=2 with strOrderBy "[CODE]" gives "... WHERE [BRANCH_ID] =
			' @BRANCH_ID ORDER BY [CODE]".
			strSql &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				' The parameters must be the same objects whose names produced the placeholders,
				' since the names are what bind them.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					ds = New clsDsACCOUNT()
					sdaAdapter.Fill(ds, "ACCOUNT")
				End Using
			End Using

			Return (ds)

		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
		End Try
	End Function
#End Region
	
#Region " GetDataSetLike "

	''' <summary>
	''' Get filtered ACCOUNT records to a DataSet
	''' </summary>
	''' <param name="scConnection"></param>
	''' <param name="stTransaction">Transaction to enlist within, or Null</param>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsACCOUNT
		' Same filter rules as GetDataTableLikeSort, but without sorting, and into a clsDsACCOUNT
		' set rather than a single table.
		Try

			Dim ds As clsDsACCOUNT
			Dim aspParam As SqlParameter
			Dim aswhere As New List(Of String)

			Dim strSql As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"
			For Each aspParam In aspParams
				If Not (aspParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				' Example: @DESC="%SMITH%" yields [DESC] LIKE @DESC and matches descriptions
				' containing SMITH. @INACTIVE=True is not a String and yields [INACTIVE] =
				' @INACTIVE.
				If TypeOf (aspParam.Value) Is String Then
					aswhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
				Else
					aswhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
				End If
			Next
			' Conditions are joined with " AND ", so two parameters give "WHERE [CODE] LIKE @CODE
			' AND [ID] = @ID"; an empty list leaves the query unfiltered.
			If aswhere.Count > 0 Then strSql &= " WHERE " & Join(aswhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					ds = New clsDsACCOUNT()
					sdaAdapter.Fill(ds, "ACCOUNT")
				End Using
			End Using

			Return (ds)

		Catch exThread As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' As in every method here, any other error, including the '@' name check, surfaces as
			' an ApplicationException whose InnerException is the original error.
			Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & ex.Message, ex)
		End Try
	End Function
#End Region
	
#End Region
End Class
