' Reads rows of the ACCOUNT table into the typed clsDsACCOUNT dataset or into a single
' clsDrACCOUNT row, using the SqlConnection and, for the row readers, the SqlTransaction that the
' caller passes in. Every method selects the same full column list. The filtering methods turn
' each SqlParameter's name, minus its '@', into a column test, join the tests with AND, and then
' attach those same parameter objects to the command, so the values travel as parameters.
' GetRecord and GetDataRow always compare with =, while GetRecordLike and GetDataSetLikeSort use
' LIKE for values typed String; only GetDataSetLikeSort appends an ORDER BY, and only after
' checking it against a pattern. Any failure other than a thread abort is rethrown as an
' ApplicationException that wraps the original.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Text.RegularExpressions

#End Region

Partial Friend NotInheritable Class clsDbACCOUNT

#Region " GetDataSet "
    '*
    ' * GetDataSet: Returns a clsDsACCOUNT filled with DB data
    ' 
    Friend Shared Overloads Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsACCOUNT

        ' Everything from building the SQL to filling the dataset sits inside this Try, so a bad
        ' parameter name, a rejected ORDER BY and any SqlException all reach the caller as one
        ' wrapped ApplicationException.
        Try
            'define the SQL SELECT statement, including every column in the table
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'define a list of where clauses
            Dim aclsQueryParams As New List(Of String)

            'iterate parameters
            For Each aclsParam As SqlParameter In aspParams
                ' Each parameter's name doubles as the column name: '@CODE' becomes [CODE],
                ' because Trim strips '@' from both ends. A value typed String takes the LIKE
                ' branch, so any % or _ inside it acts as a wildcard. A SqlString, number, date,
                ' Nothing or DBNull.Value takes the = branch, and under the default ANSI_NULLS
                ' setting a DBNull value matches no row.
                If Not aclsParam.ParameterName.StartsWith("@") Then

                    'throw exception if the parameter name doesn't begin with @,
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aclsParam.ParameterName)

                ElseIf TypeOf aclsParam.Value Is String Then

                    'treat strings as LIKE queries
                    aclsQueryParams.Add("[" & aclsParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aclsParam.ParameterName)

                Else

                    'treat other types as = queries
                    aclsQueryParams.Add("[" & aclsParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aclsParam.ParameterName)

                End If
            Next

            'add non-default WHERE clauses to SQL string
            If aclsQueryParams.Count > 0 Then
                ' Clauses are joined with AND in the order the parameters were passed; for example
                ' @CODE = 'AB%' and @ACAREA_ID = 5 give ' WHERE [CODE] LIKE @CODE AND [ACAREA_ID]
                ' = @ACAREA_ID'. With no parameters no WHERE is added and every row is read.
                strSQL &= " WHERE " & Join(aclsQueryParams.ToArray, " AND ")
            End If

            'accept only column names with an optional direction in the ORDER BY clause
            Dim strColumn As String = "(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?"
            ' The pattern allows a comma-separated list of names, either bare words or bracketed
            ' and optionally dotted, each with an optional ASC or DESC, matched case-insensitively
            ' with surrounding spaces. 'CODE desc, [DATE_CREATED]' and 'ACCOUNT.RECNUM' pass,
            ' while 'CODE + 1', a function call or an empty string fail. Nothing is rejected here
            ' too, so an ORDER BY is always required.
            If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", RegexOptions.IgnoreCase) Then
                ' This throw is caught by the Catch below and wrapped again, so the caller sees
                ' 'Invalid ORDER BY clause' inside a message that starts with
                ' 'clsDbACCOUNT.GetDataSet:'.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            'append the ORDER BY clause to SQL string
            strSQL &= " ORDER BY " & strOrderBy

            'instantiate a DataSet and SqlDataAdapter
            Using scmdSelect As New SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are attached, and their names match the
                ' placeholders in the WHERE text because both come from the same ParameterName. A
                ' SqlParameter can belong to only one parameter collection at a time, so passing
                ' one that already sits in another command's collection raises an
                ' ArgumentException, which is wrapped below.
                scmdSelect.Parameters.AddRange(aspParams)
                ' Fill opens scConnection if it is closed and closes it again afterwards, but
                ' leaves an already open connection open. This command has no transaction set, so
                ' it cannot run on a connection that has a pending local transaction.
                Using sdaACCOUNT As New SqlDataAdapter(scmdSelect)

                    'instantiate the typed DataSet
                    Dim dsACCOUNT As New clsDsACCOUNT

                    'fill the DataSet using default values for DataTable names, etc
                    sdaACCOUNT.Fill(dsACCOUNT, "ACCOUNT")

                    'return clsDsACCOUNT filled with records from DB
                    Return dsACCOUNT
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            ' Thread aborts are passed up unchanged instead of being wrapped in
            ' ApplicationException like every other error.
            Throw
        Catch excp As Exception
            ' The original exception is kept as InnerException, so the SqlException details or the
            ' validation message stay reachable.
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & excp.Message, excp)
        End Try
    End Function
#End Region

#Region " GetRecord "

    ''' <summary>
    ''' Reads the whole ACCOUNT table with no filter and no ordering, so the row order in the
    ''' returned dataset is whatever the server produces.
    ''' </summary>
    Friend Shared Overloads Function GetRecord(ByVal scConnection As SqlConnection) As clsDsACCOUNT

        Try
            'define the SQL SELECT statement, including every column in the table
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'instantiate a DataSet and SqlDataAdapter
            Using scmdSelect As New SqlCommand(strSQL, scConnection)
                ' Rows go into the table named ACCOUNT of a new clsDsACCOUNT. Fill uses that table
                ' if the typed set already defines one by that name and otherwise adds it, and it
                ' opens and closes the connection the same way as in GetDataSetLikeSort.
                Using sdaACCOUNT As New SqlDataAdapter(scmdSelect)

                    'instantiate the typed DataSet
                    Dim dsACCOUNT As New clsDsACCOUNT

                    'fill the DataSet using default values for DataTable names, etc
                    sdaACCOUNT.Fill(dsACCOUNT, "ACCOUNT")

                    'return clsDsACCOUNT filled with records from DB
                    Return dsACCOUNT
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch excp As Exception
            ' This prefix is shared with the other GetRecord overload and with GetRecordLike, so
            ' the message text alone does not tell which of them failed.
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & excp.Message, excp)
        End Try
    End Function

    Friend Shared Overloads Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsACCOUNT

        Try
            'define the SQL SELECT statement, including every column in the table
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'define a list of where clauses
            Dim aclsQueryParams As New List(Of String)

            'iterate parameters
            For Each aclsParam As SqlParameter In aspParams
                ' The check runs before any SQL is sent, so one badly named parameter stops the
                ' whole query; for example 'CODE' without '@' throws even when the other
                ' parameters are valid.
                If Not aclsParam.ParameterName.StartsWith("@") Then

                    'throw exception if the parameter name doesn't begin with @,
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aclsParam.ParameterName)

                Else

                    'assume parameters are for fields with = comparison
                    aclsQueryParams.Add("[" & aclsParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aclsParam.ParameterName)

                End If
            Next

            'add non-default WHERE clauses to SQL string
            If aclsQueryParams.Count > 0 Then
                ' For @CODE = 'AB' and @ID = 7 this produces ' WHERE [CODE] = @CODE AND [ID] =
                ' @ID'.
                strSQL &= " WHERE " & Join(aclsQueryParams.ToArray, " AND ")
            End If

            'instantiate a DataSet and SqlDataAdapter
            Using scmdSelect As New SqlCommand(strSQL, scConnection)
                ' The same parameter objects named in the WHERE text supply the values, and the
                ' same single-collection rule as in GetDataSetLikeSort applies.
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaACCOUNT As New SqlDataAdapter(scmdSelect)

                    'instantiate the typed DataSet
                    Dim dsACCOUNT As New clsDsACCOUNT

                    'fill the DataSet using default values for DataTable names, etc
                    sdaACCOUNT.Fill(dsACCOUNT, "ACCOUNT")

                    'return clsDsACCOUNT filled with records from DB
                    Return dsACCOUNT
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch excp As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & excp.Message, excp)
        End Try
    End Function

    Friend Shared Overloads Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsACCOUNT

        Try
            'define the SQL SELECT statement, including every column in the table
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'define a list of where clauses
            Dim aclsQueryParams As New List(Of String)

            'iterate parameters
            For Each aclsParam As SqlParameter In aspParams
                ' Each name is checked as the loop reaches it, so one wrong name aborts the query
                ' before anything is sent.
                If Not aclsParam.ParameterName.StartsWith("@") Then

                    'throw exception if the parameter name doesn't begin with @,
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aclsParam.ParameterName)

                ElseIf TypeOf aclsParam.Value Is String Then

                    'treat strings as LIKE queries
                    aclsQueryParams.Add("[" & aclsParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aclsParam.ParameterName)

                Else

                    'treat other types as = queries
                    aclsQueryParams.Add("[" & aclsParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aclsParam.ParameterName)

                End If
            Next

            'add non-default WHERE clauses to SQL string
            If aclsQueryParams.Count > 0 Then
                ' Mixed clauses are possible, for example ' WHERE [CODE] LIKE @CODE AND [INACTIVE]
                ' = @INACTIVE' when the second value is a Boolean.
                strSQL &= " WHERE " & Join(aclsQueryParams.ToArray, " AND ")
            End If

            'instantiate a DataSet and SqlDataAdapter
            Using scmdSelect As New SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaACCOUNT As New SqlDataAdapter(scmdSelect)

                    'instantiate the typed DataSet
                    Dim dsACCOUNT As New clsDsACCOUNT

                    'fill the DataSet using default values for DataTable names, etc
                    sdaACCOUNT.Fill(dsACCOUNT, "ACCOUNT")

                    'return clsDsACCOUNT filled with records from DB
                    Return dsACCOUNT
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch excp As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & excp.Message, excp)
        End Try
    End Function

#End Region

#Region " GetDataRow "

    ''' <summary>
    ''' Returns only the first row of the unfiltered ACCOUNT table, or Nothing when the table is
    ''' empty. With no ORDER BY, which row comes first is up to the server. Unlike the dataset
    ''' methods, the command is enlisted in stTransaction, which may be Nothing when the connection
    ''' has no pending local transaction.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbACCOUNT.clsDrACCOUNT

        ' Starts as Nothing so that an empty result falls through to the final Return unchanged.
        Dim drACCOUNT As clsDbACCOUNT.clsDrACCOUNT = Nothing

        Try
            'define the SQL SELECT statement, including every column in the table
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'instantiate a DataSet and SqlDataAdapter
            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Filling a bare typed table instead of a dataset skips the table-name mapping
                ' that the GetRecord methods use.
                Using sdaACCOUNT As New SqlDataAdapter(scmdSelect)

                    'instantiate the typed table and fill it from the SqlDataAdapter
                    Using dtACCOUNT As New clsDbACCOUNT.clsDtACCOUNT
                        ' Every row returned by the query is loaded into memory, even though only
                        ' the first is kept.
                        sdaACCOUNT.Fill(dtACCOUNT)

                        'return the first record as an clsDbACCOUNT.clsDrACCOUNT
                        If dtACCOUNT.Rows.Count > 0 Then
                            ' The cast relies on clsDtACCOUNT building its rows as clsDrACCOUNT.
                            ' The returned row still belongs to dtACCOUNT through its Table
                            ' property after the Using block ends.
                            drACCOUNT = CType(dtACCOUNT.Rows(0), clsDbACCOUNT.clsDrACCOUNT)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch excp As Exception
            ' Errors raised while enlisted in stTransaction are wrapped the same way. Nothing here
            ' rolls the transaction back, so the caller decides what happens to it.
            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & excp.Message, excp)
        End Try

        'return clsDbACCOUNT.clsDrACCOUNT
        Return drACCOUNT
    End Function

    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbACCOUNT.clsDrACCOUNT

        Dim drACCOUNT As clsDbACCOUNT.clsDrACCOUNT = Nothing

        Try
            'define the SQL SELECT statement, including every column in the table
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            'define a list of where clauses
            Dim aclsQueryParams As New List(Of String)

            'iterate parameters
            For Each aclsParam As SqlParameter In aspParams
                ' Values of every type, strings included, are compared with =, so % and _ in a
                ' string are matched literally.
                If Not aclsParam.ParameterName.StartsWith("@") Then

                    'throw exception if the parameter name doesn't begin with @,
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aclsParam.ParameterName)

                Else

                    'assume parameters are for fields with = comparison
                    aclsQueryParams.Add("[" & aclsParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aclsParam.ParameterName)

                End If
            Next

            'add non-default WHERE clauses to SQL string
            If aclsQueryParams.Count > 0 Then
                ' For example @COMPANY_ID = 1 and @CODE = 'AB' give ' WHERE [COMPANY_ID] =
                ' @COMPANY_ID AND [CODE] = @CODE'.
                strSQL &= " WHERE " & Join(aclsQueryParams.ToArray, " AND ")
            End If

            'instantiate a DataSet and SqlDataAdapter
            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The command runs inside stTransaction, so it sees rows written earlier in that
                ' transaction even before they are committed.
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaACCOUNT As New SqlDataAdapter(scmdSelect)

                    'instantiate the typed table and fill it from the SqlDataAdapter
                    Using dtACCOUNT As New clsDbACCOUNT.clsDtACCOUNT
                        sdaACCOUNT.Fill(dtACCOUNT)

                        'return the first record as an clsDbACCOUNT.clsDrACCOUNT
                        If dtACCOUNT.Rows.Count > 0 Then
                            ' If several rows match, the rest are discarded, and with no ORDER BY
                            ' the row that is kept is not fixed.
                            drACCOUNT = CType(dtACCOUNT.Rows(0), clsDbACCOUNT.clsDrACCOUNT)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch excp As Exception
            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & excp.Message, excp)
        End Try

        'return clsDbACCOUNT.clsDrACCOUNT
        Return drACCOUNT
    End Function
#End Region

End Class
