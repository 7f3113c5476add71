' Reads and clears the ACCOUNT table through ADO.NET SqlClient, and declares part of a typed
' DataTable for its rows. The retrieval methods share one SELECT of the full column list. They may
' add a WHERE clause built from the names of caller-supplied SqlParameters, then fill a new
' clsDsACCOUNT under the table name "ACCOUNT" on the caller's connection and transaction. The
' Delete overloads remove every row, either on a connection opened from g_strConnectionString or
' on the caller's. Two lookup methods open their own connection and return a plain DataTable of a
' few columns. All other methods rethrow ThreadAbortException unchanged, and all of them wrap
' other failures in an ApplicationException that keeps the original as inner exception.
Imports System.Data.SqlClient
Imports Valtatia.VeltaRio.DownloadUtility.clsDbACCOUNT
Imports Valtatia.VeltaRio.DownloadUtility.mdlDeclaration

Partial Friend NotInheritable Class clsDbACCOUNT

#Region " Methods: Table Data Retrieval Methods "

    Friend Overloads Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsACCOUNT
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            ' Holds one condition per parameter, in parameter order; they are later joined with
            ' AND, so a row must satisfy every one.
            Dim alstWhereClauses As New List(Of String)

            ' ---------------------------------------------------------------------------------------------------
            '  Loads a data set with rows matching the given filter.
            ' ---------------------------------------------------------------------------------------------------

            ' Create the command
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            ' Generate the where clauses
            For Each spParam In aspParams
                ' The parameter name does double duty: trimmed of '@' it becomes the column name,
                ' and untrimmed it is the placeholder bound to the value. A name without the
                ' prefix would produce a placeholder SQL Server cannot bind, so it is rejected
                ' before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The operator is chosen from the runtime type of Value. A String gets LIKE, so
                ' the caller supplies any wildcards, for example "SMITH%". Any other type, such as
                ' Integer, Date or Decimal, gets an equality test.
                If TypeOf spParam.Value Is String Then
                    ' Treat as a LIKE statement.
                    alstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Treat as an equals statement.
                    alstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With an empty parameter array no WHERE is added, and every row is returned in the
            ' requested order.
            If alstWhereClauses.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alstWhereClauses.ToArray, " AND ")
            End If
            ' ORDER BY must follow the WHERE clause in T-SQL, which is why it is appended only
            ' after the filter is complete.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            ' The command joins the caller's transaction, so with a non-Nothing stTransaction the
            ' connection must be that transaction's connection. The parameters are added by
            ' reference, and a SqlParameter can belong to only one command's collection, so the
            ' same objects cannot be reused in another command while this one holds them.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add the parameters
                scCommand.Parameters.AddRange(aspParams)

                ' Create the adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Create the dataset.
                    GetDataSetLikeSort = New clsDsACCOUNT()

                    ' Fill the dataset.
                    sdaAdapter.Fill(GetDataSetLikeSort, "ACCOUNT")
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' Rethrown as is so the general handler below does not wrap a thread abort in an
            ' ApplicationException.
            Throw
        Catch exError As Exception
            ' Error! Could not load the data set.
            Throw New ApplicationException("clsDbACCOUNT.GetDataSet: Error retrieving data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Function


    ''' <summary>
    ''' Unfiltered overload that returns every ACCOUNT row in whatever order the server produces. A
    ''' call with only a connection and a transaction resolves here rather than to the ParamArray
    ''' overload.
    ''' </summary>
    Friend Shared Overloads Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsACCOUNT
        Try
            Dim strSQL As String

            ' ---------------------------------------------------------------------------------------------------
            '  Loads a data set with all rows.
            ' ---------------------------------------------------------------------------------------------------

            ' Create the command
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            ' No parameters are attached because the statement has no placeholders; Fill runs
            ' under the caller's connection and transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Create the adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Create the dataset.
                    GetRecord = New clsDsACCOUNT()

                    ' Fill the dataset.
                    sdaAdapter.Fill(GetRecord, "ACCOUNT")
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' Error! Could not load the data set.
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Function


    Friend Shared Overloads Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsACCOUNT
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstWhereClauses As New List(Of String)

            ' ---------------------------------------------------------------------------------------------------
            '  Loads a data set with rows matching the given filter.
            ' ---------------------------------------------------------------------------------------------------

            ' Create the command
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            ' Generate the where clauses
            For Each spParam In aspParams
                ' Same prefix rule as the LIKE variants: the name must start with '@' to serve
                ' both as column and placeholder.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim("@"c) strips '@' from both ends only, so "@ACAREA_ID" yields the column
                ' [ACAREA_ID] while any inner characters are kept.
                alstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' An empty list only arises when an explicit empty array is passed, and it then
            ' returns the whole table like the parameterless overload.
            If alstWhereClauses.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alstWhereClauses.ToArray, " AND ")
            End If

            ' The SELECT text and the attached parameters must match by name, which the loop above
            ' guarantees by building each placeholder from the parameter's own name.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add the parameters
                scCommand.Parameters.AddRange(aspParams)

                ' Create the adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Create the dataset.
                    GetRecord = New clsDsACCOUNT()

                    ' Fill the dataset.
                    sdaAdapter.Fill(GetRecord, "ACCOUNT")
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' Error! Could not load the data set.
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Function


    Friend Overloads Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsACCOUNT
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstWhereClauses As New List(Of String)

            ' ---------------------------------------------------------------------------------------------------
            '  Loads a data set with rows matching the given filter.
            ' ---------------------------------------------------------------------------------------------------

            ' Create the command
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

            ' Generate the where clauses
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The decision is per parameter, so one call can combine pattern and exact
                ' conditions; a numeric code passed as a String is still matched with LIKE.
                If TypeOf spParam.Value Is String Then
                    ' Treat as a LIKE statement.
                    alstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Treat as an equals statement.
                    alstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' No parameters means no WHERE clause, and the full table is loaded.
            If alstWhereClauses.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alstWhereClauses.ToArray, " AND ")
            End If

            ' Runs within the caller's transaction, so rows changed but uncommitted in that
            ' transaction are visible to this read.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add the parameters
                scCommand.Parameters.AddRange(aspParams)

                ' Create the adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Create the dataset.
                    GetRecordLike = New clsDsACCOUNT()

                    ' Fill the dataset.
                    sdaAdapter.Fill(GetRecordLike, "ACCOUNT")
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' Error! Could not load the data set.
            Throw New ApplicationException("clsDbACCOUNT.GetRecord: Error retrieving data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Function


#End Region

#Region " Methods: Database Modification Methods "

    ''' <summary>
    ''' Removes every ACCOUNT row, since the statement has no WHERE clause. It opens its own
    ''' connection from g_strConnectionString and runs without an explicit transaction, so the
    ''' delete takes effect as soon as the command completes and cannot be rolled back by a caller.
    ''' </summary>
    Friend Overloads Shared Sub Delete()
        Try
            Dim strSQL As String

            ' ---------------------------------------------------------------------------------------------------
            '  Deletes rows from the database.
            ' ---------------------------------------------------------------------------------------------------

            ' Create the command
            strSQL = "DELETE FROM [ACCOUNT]"

            ' Using disposes the connection even when ExecuteNonQuery throws, so the explicit
            ' Close below is reached only on success.
            Using scConnection As New SqlConnection(g_strConnectionString)

                ' Open the connection.
                scConnection.Open()

                ' The command is not given a transaction; it runs on the freshly opened connection
                ' by itself.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Execute the command
                    scCommand.ExecuteNonQuery()

                End Using

                ' Close the connection.
                scConnection.Close()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' Error! Could not delete rows.
            Throw New ApplicationException("clsDbACCOUNT.Delete: Error deleting data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes all rows on the caller's connection, which must already be open because
    ''' ExecuteNonQuery does not open it. If that connection has a pending local transaction,
    ''' SqlClient refuses to run a command that does not carry it, so use the transaction overload
    ''' in that case.
    ''' </summary>
    Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection)
        Try
            Dim strSQL As String

            ' ---------------------------------------------------------------------------------------------------
            '  Deletes rows from the database.
            ' ---------------------------------------------------------------------------------------------------

            ' Create the command
            strSQL = "DELETE FROM [ACCOUNT]"

            ' The caller keeps ownership of the connection; it is neither opened nor closed here.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' Execute the command
                scCommand.ExecuteNonQuery()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' Error! Could not delete rows.
            Throw New ApplicationException("clsDbACCOUNT.Delete: Error deleting data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes all rows as part of the caller's transaction, so the rows disappear for other
    ''' sessions only when the caller commits, and a rollback restores them.
    ''' </summary>
    Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction)
        Try
            Dim strSQL As String

            ' ---------------------------------------------------------------------------------------------------
            '  Deletes rows from the database.
            ' ---------------------------------------------------------------------------------------------------

            ' Create the command
            strSQL = "DELETE FROM [ACCOUNT]"

            ' Passing stTransaction enlists the command; the caller remains responsible for Commit
            ' or Rollback.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Execute the command
                scCommand.ExecuteNonQuery()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' Error! Could not delete rows.
            Throw New ApplicationException("clsDbACCOUNT.Delete: Error deleting data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Sub

#End Region

#Region " Methods: Special Load Statements "

    ''' <summary>
    ''' Returns only ID and DESC for accounts whose description begins with a fixed literal prefix;
    ''' the trailing % makes the LIKE a starts-with test. It uses its own connection and has no
    ''' separate ThreadAbortException clause, so every failure reaching the catch is wrapped.
    ''' </summary>
    Friend Shared Function GetRivetMiningAccount() As DataTable
        Try
            Dim strSQL As String

            ' ---------------------------------------------------------------------------------------------------
            '  Gets a list of accounts whose description starts with RIVET MINING.
            '  Only selects key fields for lookup list.
            ' ---------------------------------------------------------------------------------------------------

            strSQL = "SELECT [ID], [DESC] FROM [ACCOUNT] WHERE [DESC] LIKE 'RIVET MINING%'"

            ' A fresh connection per call means the lookup never joins a caller's transaction and
            ' sees only committed data or whatever the server's default isolation allows.
            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                ' The filter is a literal inside the SQL text, so the command needs no parameters.
                Using sqlCommand As New SqlCommand(strSQL, scConnection)

                    Using scAdapter As New SqlDataAdapter(sqlCommand)
                        ' A plain DataTable named "ACCOUNT" whose columns come from the result
                        ' set, only ID and DESC. It is not a clsDtACCOUNT and should not be mixed
                        ' with the typed tables returned above.
                        GetRivetMiningAccount = New DataTable("ACCOUNT")
                        ' With no matching rows, Fill still adds the two columns, leaving an empty
                        ' table rather than Nothing.
                        scAdapter.Fill(GetRivetMiningAccount)
                    End Using
                End Using

                ' Reached only on success; on failure the Using block disposes the connection.
                scConnection.Close()
            End Using

        Catch exError As Exception
            ' Error! Could not load the data set.
            Throw New ApplicationException("clsDbACCOUNT.GetRivetMiningAccount: Error retrieving data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Function


    ''' <summary>
    ''' Returns ID, Code and DESC for all accounts in one branch, with the branch id bound as a
    ''' parameter. For example, intBranchID = 4 returns the rows whose BRANCH_ID equals 4, and an
    ''' unknown branch gives an empty table with those three columns.
    ''' </summary>
    Friend Shared Function GetAccountLookupList(intBranchID As Integer) As DataTable
        Try
            Dim strSQL As String

            ' ---------------------------------------------------------------------------------------------------
            '  Gets a list of ACCOUNT matchign branch id.
            '  Only selects key fields for lookup list.
            ' ---------------------------------------------------------------------------------------------------

            strSQL = "SELECT [ID], [Code], [DESC] FROM [ACCOUNT] WHERE [BRANCH_ID]=@BRANCH_ID"

            ' Opens a dedicated connection from g_strConnectionString, independent of any caller
            ' transaction.
            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, scConnection)

                    ' The Integer value lets SqlClient infer an int parameter, matching the
                    ' @BRANCH_ID placeholder in the statement.
                    sqlCommand.Parameters.Add(New SqlParameter("@BRANCH_ID", intBranchID))

                    Using scAdapter As New SqlDataAdapter(sqlCommand)
                        ' The table name "ACCOUNT" is only a label; the columns are created by
                        ' Fill from the three selected fields.
                        GetAccountLookupList = New DataTable("ACCOUNT")
                        scAdapter.Fill(GetAccountLookupList)
                    End Using
                End Using

                ' Explicit close on success; disposal at End Using covers the failure path.
                scConnection.Close()
            End Using

        Catch exError As Exception
            ' Error! Could not load the data set.
            Throw New ApplicationException("clsDbACCOUNT.GetAccountLookupList: Error retrieving data from table ""ACCOUNT"": " & exError.Message, exError)
        End Try
    End Function


#End Region


End Class


Partial Friend Class clsDbACCOUNT

#Region " ClsDataTable "

    Friend Partial Class clsDtACCOUNT
        Inherits TypedTableBase(Of clsDrACCOUNT)

        ''' <summary>
        ''' One DataColumn field per column of the ACCOUNT SELECT lists above, with the same names
        ''' and in the same order, so the typed table lines up with the data sets filled by the
        ''' retrieval methods.
        ''' </summary>
        Private m_dcRECNUM As DataColumn
        Private m_dcCOMPANY_ID As DataColumn
        Private m_dcBRANCH_ID As DataColumn
        Private m_dcID As DataColumn
        Private m_dcACAREA_ID As DataColumn
        Private m_dcACGROUP_ID As DataColumn
        Private m_dcCODE As DataColumn
        Private m_dcDESC As DataColumn
        Private m_dcDATE_CREATED As DataColumn
        Private m_dcOPENING_BALANCE As DataColumn
        Private m_dcCURRENT_BALANCE As DataColumn
        Private m_dcCREDIT_RETURN As DataColumn
        Private m_dcTYPE As DataColumn
        Private m_dcGLCHART_ID As DataColumn
        Private m_dcINTERNAL As DataColumn
        Private m_dcBILLING_ACCOUNT As DataColumn
        Private m_dcSTREET_ADDRESS As DataColumn
        Private m_dcSTREET_SUBURB As DataColumn
        Private m_dcSTREET_STATE As DataColumn
        Private m_dcSTREET_POSTCODE As DataColumn
        Private m_dcPOSTAL_ADDRESS As DataColumn
        Private m_dcPOSTAL_SUBURB As DataColumn
        Private m_dcPOSTAL_STATE As DataColumn
        Private m_dcPOSTAL_POSTCODE As DataColumn
        Private m_dcDEL_ADDRESS As DataColumn
        Private m_dcDEL_SUBURB As DataColumn
        Private m_dcDEL_STATE As DataColumn
        Private m_dcDEL_POSTCODE As DataColumn
        Private m_dcREFERENCE As DataColumn
        Private m_dcCREDLIMIT_TYPE As DataColumn
        Private m_dcCREDLIMIT_AMT As DataColumn
        Private m_dcCREDLIMIT_DAYS As DataColumn
        Private m_dcCREDLIMIT_STOP As DataColumn
        Private m_dcTAX_EXEMPT_NUM As DataColumn
        Private m_dcRETAIL_WSALE As DataColumn
        Private m_dcSALES_AREA As DataColumn
        Private m_dcDELIVERY_AMT As DataColumn
        Private m_dcPRICE_CODE As DataColumn
        Private m_dcORDERNUM_REQ As DataColumn
        Private m_dcBF_OR_OI As DataColumn
        Private m_dcCASH_OR_ACCOUNT As DataColumn
        Private m_dcRRP_DISPLAY As DataColumn
        Private m_dcACCOUNT_FEE As DataColumn
        Private m_dcLAST_STATEMENT As DataColumn
        Private m_dcMATRIX_COUNT As DataColumn
        Private m_dcLEAD_TIME As DataColumn
        Private m_dcCHEQUE_NAME As DataColumn
        Private m_dcBANK_NAME As DataColumn
        Private m_dcBANK_BRANCH As DataColumn
        Private m_dcBANK_ACCOUNT As DataColumn
        Private m_dcACCOUNT_NUMBER As DataColumn
        Private m_dcNUMBER_VEHICLES As DataColumn
        Private m_dcCOMMENTS As DataColumn
        Private m_dcEFT As DataColumn
        Private m_dcPRINTER_NUMBER As DataColumn
        Private m_dcDRIVERS_LICENCE As DataColumn
        Private m_dcLICENCE_EXPIRY As DataColumn
        Private m_dcDATE_OF_BIRTH As DataColumn
        Private m_dcFLOORPLAN_AMT As DataColumn
        Private m_dcABN As DataColumn
        Private m_dcNOT_GST_REG As DataColumn
        Private m_dcDEALER_LICENCE As DataColumn
        Private m_dcINACTIVE As DataColumn
        Private m_dcDISPLAY_NAME As DataColumn
        Private m_dcPRICE_INC_GST As DataColumn
        Private m_dcORDER_NUM_QTY As DataColumn
        Private m_dcGENDER As DataColumn
        Private m_dcPRIVACY As DataColumn
        Private m_dcUSE_BACKORDER As DataColumn
        Private m_dcCASH_PRINT_OPT As DataColumn
        Private m_dcCODE2 As DataColumn
        Private m_dcZERO_DATE As DataColumn
        Private m_dcSALETYPE_ID As DataColumn
        Private m_dcSOURCE As DataColumn
        Private m_dcCUSTOMERSTATUS As DataColumn
        Private m_dcAMOUNT1 As DataColumn
        Private m_dcAMOUNT2 As DataColumn
        Private m_dcAMOUNT3 As DataColumn
        Private m_dcPRINT_BPAY As DataColumn
        Private m_dcBPAY_REFERENCE As DataColumn
        Private m_dcBPAY_TYPE As DataColumn
        Private m_dcLOYALCAM_ID As DataColumn
        Private m_dcLOYALTY_MEMNUM As DataColumn
        Private m_dcLOY_POINTS_ACCUM As DataColumn
        Private m_dcLOY_QUAL_TO_REDEEM As DataColumn
        Private m_dcDT_LASTUPDATED As DataColumn
        Private m_dcLABOUR_PRICE_CODE As DataColumn
        Private m_dcIS_COMPANY As DataColumn
        Private m_dcPERMS_ALLOWED As DataColumn
        Private m_dcSTREET_COUNTRY As DataColumn
        Private m_dcPOSTAL_COUNTRY As DataColumn
        Private m_dcDEL_COUNTRY As DataColumn
        Private m_dcOSO_UID As DataColumn
        Private m_dcOSO_PWD As DataColumn
        Private m_dcOSO_WAU_Rec As DataColumn
        Private m_dcOSO_Active As DataColumn
        Private m_dcCO_EXT_ID As DataColumn
        Private m_dcSERVER_ERROR As DataColumn
        Private m_dcSYNC_TOKEN As DataColumn
        Private m_dcSYNC_NEW_REC As DataColumn

        ''' <summary>
        ''' Sets the table name first, then runs InitClass between BeginInit and EndInit, so the
        ''' table's setup is treated as a single initialization before the table is used.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' The name matches the "ACCOUNT" passed to each Fill call above, because an adapter
            ' fills the data set table with that name.
            Me.TableName = "ACCOUNT"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' Typed events that share one handler delegate, one for each of the changing, changed,
        ''' deleting and deleted stages of a row.
        ''' </summary>
        Public Event ACCOUNTRowChanging As ACCOUNTRowChangeEventHandler
        Public Event ACCOUNTRowChanged As ACCOUNTRowChangeEventHandler
        Public Event ACCOUNTRowDeleting As ACCOUNTRowChangeEventHandler
        Public Event ACCOUNTRowDeleted As ACCOUNTRowChangeEventHandler
    End Class

#End Region

End Class
