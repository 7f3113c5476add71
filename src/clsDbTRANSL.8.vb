' Reads rows of the SQL Server table TRANSL into a clsDsTRANSL, which the code treats as a
' DataSet, through shared functions that differ only in how they shape one SELECT statement. Each
' function builds the same bracketed column list. Some add a WHERE clause derived from the names
' of the SqlParameter objects passed in, and some append an ORDER BY text supplied by the caller.
' Each call then opens its own SqlConnection from g_strConnectionString, fills a fresh clsDsTRANSL
' through a SqlDataAdapter and returns it, so no state is shared between calls. Failures other
' than thread aborts reach the caller as ApplicationException, with the original exception kept as
' InnerException.
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSL

#Region " Public Methods "

    ''' <summary>
    ''' Return all records from table "TRANSL".
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsTRANSL
        ' Declared outside the Try so the Return after End Try can read it. It is assigned only
        ' just before Fill, and every failure path throws, so the Return is reached only after a
        ' successful fill.
        Dim asData As clsDsTRANSL
        Try
            Dim strSQL As String
            ' Every column is named explicitly and wrapped in brackets, so names that are SQL
            ' keywords, such as DESC, still parse as column identifiers. A column added to or
            ' removed from the table has to be edited in each of the seven identical lists in this
            ' class.
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"
            ' create connection.
            Using oConnection As New SqlConnection (g_strConnectionString)
                ' Opened before Fill, so the adapter uses this open connection and leaves it open.
                ' Fill opens and closes a connection itself only when it finds the connection
                ' closed.
                oConnection.Open()
                ' create command.
                Using oCommand As New SqlCommand (strSQL, oConnection)
                    ' create data adaptor.
                    Using oAdaptor As New SqlDataAdapter (oCommand)
                        ' A new instance is created on every call, so no two callers ever receive
                        ' the same data set object.
                        asData = New clsDsTRANSL()
                        ' The CType shows clsDsTRANSL is handled as a DataSet. Fill loads the
                        ' result rows into its table named TRANSL, and creates that table if the
                        ' data set does not already hold one by that name. A query with zero rows
                        ' leaves the table empty rather than returning Nothing.
                        oAdaptor.Fill (CType(asData, DataSet), "TRANSL")
                    End Using ' oAdaptor
                End Using ' oCommand
                ' Closes the connection on the success path. If anything above throws, the End
                ' Using still disposes the connection, and disposing also closes it.
                oConnection.Close()
            End Using ' oConnection
        Catch Ex As Threading.ThreadAbortException
            ' Rethrown unchanged, so a thread abort passes by the general handler below and is not
            ' wrapped as an ApplicationException.
            Throw
        Catch Ex As Exception
            ' Every other failure, whether opening the connection, running the query or filling,
            ' becomes an ApplicationException. Its message names the method and the table, and the
            ' original exception is kept as InnerException for the server's error details.
            Throw New ApplicationException ("clsDbTRANSL.GetDataSet: " & _
                "Error retrieving data from table ""TRANSL"": " & Ex.Message, Ex)
        End Try
        ' Returns the filled data set; the parentheses do not change the value.
        Return (asData)
    End Function

    ''' <summary>
    ''' Return all records from table "TRANSL".
    ''' </summary>
    Friend Shared Function GetDataSetSort (ByVal strOrderBy As String) As clsDsTRANSL
        ' Follows the same flow as GetDataSet, with the caller's sort text appended after FROM. A
        ' call that passes only the sort string binds to this overload, not to the ParamArray
        ' overload that also takes filters, because Visual Basic prefers the candidate that needs
        ' no ParamArray expansion.
        Dim asData As clsDsTRANSL
        ' The Try spans both building and running the SQL, so even string errors while building
        ' the text are wrapped the same way as database errors.
        Try
            Dim strSQL As String
            ' strOrderBy is appended to the SQL as it stands, so it must already be a valid ORDER
            ' BY list. For example, [ENT_DATE] DESC, [ID] gives ... FROM [TRANSL] ORDER BY
            ' [ENT_DATE] DESC, [ID]. An empty or Nothing value leaves ORDER BY with nothing after
            ' it; the server rejects that, and the error comes back through the catch below.
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL] " & _
                    "ORDER BY " & strOrderBy
            ' create connection.
            Using oConnection As New SqlConnection (g_strConnectionString)
                ' Opened once and held open across Fill, exactly as in the unsorted function.
                oConnection.Open()
                ' create command.
                Using oCommand As New SqlCommand (strSQL, oConnection)
                    ' create data adaptor.
                    Using oAdaptor As New SqlDataAdapter (oCommand)
                        asData = New clsDsTRANSL()
                        ' The server returns the rows sorted, and the DataTable keeps rows in the
                        ' order they arrive. Callers that read Rows by index therefore see the
                        ' requested order, until they sort or filter a DataView themselves.
                        oAdaptor.Fill (CType(asData, DataSet), "TRANSL")
                    End Using ' oAdaptor
                End Using ' oCommand
                ' The End Using that follows disposes the connection on every path, including when
                ' Fill throws.
                oConnection.Close()
            End Using ' oConnection
        Catch Ex As Threading.ThreadAbortException
            ' A thread abort is passed on as it is, so the abort is not turned into a data-access
            ' error.
            Throw
        Catch Ex As Exception
            ' Wraps every failure, including a syntax error caused by the sort text, with the
            ' server's message appended after the fixed prefix.
            Throw New ApplicationException ("clsDbTRANSL.GetDataSet: " & _
                "Error retrieving data from table ""TRANSL"": " & Ex.Message, Ex)
        End Try
        ' Reached only when the fill succeeded, so the caller never receives Nothing from this
        ' function.
        Return (asData)
    End Function

    ''' <summary>
    ''' Return all records from table "TRANSL" that satisfy a where condition.
    ''' </summary>
    Friend Shared Function GetDataSet (ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSL
        ' Builds an equality filter from the parameters themselves: each parameter name without
        ' its '@' is taken as a column name. A call with no arguments binds to the parameterless
        ' overload above. An explicitly empty array reaches this overload and produces no WHERE
        ' clause.
        Dim asData As clsDsTRANSL
        Try
            Dim strSQL As String
            ' Declared outside the loop and reused as the For Each variable for every element of
            ' aspParams.
            Dim aspParam As SqlParameter
            ' Collects one condition text per parameter, in the order the parameters were passed;
            ' the texts are later joined with AND.
            Dim alistWhere As New List(Of String)
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"
            ' Each SqlParameter acts both as the filter definition and as the value holder, so its
            ' ParameterName must be '@' followed by the exact column name. A Nothing element, or a
            ' Nothing array, raises a NullReferenceException here, and the catch below wraps it.
            For Each aspParam In aspParams
                ' The check runs before any connection is opened, so a misnamed parameter costs no
                ' database round trip. Because it throws inside the Try, the caller receives it
                ' wrapped in a second ApplicationException that carries the table prefix.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException ("Parameter name missing leading '@'. " & _
                        "Parameter: " & aspParam.ParameterName)
                End If

                ' Trim removes '@' from both ends of the name, so @BRANCH_ID becomes the condition
                ' [BRANCH_ID] = @BRANCH_ID. The value stays in the parameter and is sent to the
                ' server separately from the SQL text.
                alistWhere.Add ("[" & aspParam.ParameterName.Trim ("@"c) & "] = " & aspParam.ParameterName)
            Next
            ' With no conditions, the WHERE keyword is left out entirely and every row of the
            ' table is returned.
            If alistWhere.Count > 0 Then
                ' Two parameters, @COMPANY_ID and @BRANCH_ID, yield ... WHERE [COMPANY_ID] =
                ' @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID. A row is returned only if every
                ' condition holds.
                strSQL &= " WHERE " & Join (alistWhere.ToArray(), " AND ")
            End If
            ' create connection.
            Using oConnection As New SqlConnection (g_strConnectionString)
                ' The connection is opened only after the SQL text is complete, so the checks
                ' above never hold a connection open.
                oConnection.Open()
                ' create command.
                Using oCommand As New SqlCommand (strSQL, oConnection)
                    ' The same parameter objects that produced the WHERE text are attached here,
                    ' so each placeholder has a matching value. AddRange throws if any of them
                    ' already belongs to another command's parameter collection, and the catch
                    ' below wraps that error.
                    oCommand.Parameters.AddRange (aspParams)
                    ' create data adaptor.
                    Using oAdaptor As New SqlDataAdapter (oCommand)
                        asData = New clsDsTRANSL()
                        ' The adapter runs the parameterized command and loads only the matching
                        ' rows into the TRANSL table of the new data set.
                        oAdaptor.Fill (CType(asData, DataSet), "TRANSL")
                    End Using ' oAdaptor
                End Using ' oCommand
                ' Explicit close on success; the surrounding Using still disposes the connection
                ' if the fill threw.
                oConnection.Close()
            End Using ' oConnection
        Catch Ex As Threading.ThreadAbortException
            ' Keeps a thread abort out of the general wrapper below.
            Throw
        Catch Ex As Exception
            ' This also wraps the ApplicationException thrown for a name without '@', so the inner
            ' exception holds that more specific message.
            Throw New ApplicationException ("clsDbTRANSL.GetDataSet: " & _
                "Error retrieving data from table ""TRANSL"": " & Ex.Message, Ex)
        End Try
        ' The returned data set holds the filtered rows, or an empty TRANSL table when nothing
        ' matched.
        Return (asData)
    End Function

    ''' <summary>
    ''' Return all records from table "TRANSL" that satisfy a where condition.
    ''' </summary>
    Friend Shared Function GetDataSetSort (ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSL
        ' Combines the equality filter of the ParamArray GetDataSet with a sort supplied by the
        ' caller. The filter is built first, and the sort text is appended last.
        Dim asData As clsDsTRANSL
        Try
            Dim strSQL As String
            Dim aspParam As SqlParameter
            ' Holds the condition texts until they are joined into one WHERE clause.
            Dim alistWhere As New List(Of String)
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"
            ' Every parameter is checked and turned into a condition before any SQL runs; one bad
            ' name stops the whole call.
            For Each aspParam In aspParams
                ' The leading '@' is required because the name is used both as the SQL placeholder
                ' and, once trimmed, as the column name.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException ("Parameter name missing leading '@'. " & _
                        "Parameter: " & aspParam.ParameterName)
                End If

                ' For example, @TRANSH_ID becomes [TRANSH_ID] = @TRANSH_ID. Only equality is
                ' produced here, whatever the type of the value.
                alistWhere.Add ("[" & aspParam.ParameterName.Trim ("@"c) & "] = " & aspParam.ParameterName)
            Next
            ' No parameters means no WHERE, so the call returns every row, sorted.
            If alistWhere.Count > 0 Then
                strSQL &= " WHERE " & Join (alistWhere.ToArray(), " AND ")
            End If
            ' ORDER BY must come after WHERE in SQL, so it is appended only once the filter is
            ' complete. For example: ... WHERE [TRANSH_ID] = @TRANSH_ID ORDER BY [ID].
            strSQL &= " ORDER BY " & strOrderBy
            ' create connection.
            Using oConnection As New SqlConnection (g_strConnectionString)
                ' Opened after the full text is built, and held open across Fill.
                oConnection.Open()
                ' create command.
                Using oCommand As New SqlCommand (strSQL, oConnection)
                    ' The parameters must be attached before Fill executes the command, or the
                    ' server would report the placeholders as undeclared variables.
                    oCommand.Parameters.AddRange (aspParams)
                    ' create data adaptor.
                    Using oAdaptor As New SqlDataAdapter (oCommand)
                        asData = New clsDsTRANSL()
                        ' The rows arrive filtered and sorted by the server, and the DataTable
                        ' keeps them in that order.
                        oAdaptor.Fill (CType(asData, DataSet), "TRANSL")
                    End Using ' oAdaptor
                End Using ' oCommand
                ' The End Using after this line disposes the connection on every path.
                oConnection.Close()
            End Using ' oConnection
        Catch Ex As Threading.ThreadAbortException
            ' A thread abort bypasses the wrapper below.
            Throw
        Catch Ex As Exception
            ' The wrapped error keeps the server's message, which covers a bad column name taken
            ' from a parameter as well as a bad sort text.
            Throw New ApplicationException ("clsDbTRANSL.GetDataSet: " & _
                "Error retrieving data from table ""TRANSL"": " & Ex.Message, Ex)
        End Try
        ' Returns the filtered, ordered data set.
        Return (asData)
    End Function

    ''' <summary>
    ''' Return all records from table "TRANSL" that satisfy a like condition.
    ''' </summary>
    Friend Shared Function GetDataSetLike (ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSL
        ' Works like the ParamArray GetDataSet, except that parameters holding strings are
        ' compared with LIKE. Callers can therefore search by pattern on text columns, while other
        ' values still match exactly.
        Dim asData As clsDsTRANSL
        Try
            Dim strSQL As String
            Dim aspParam As SqlParameter
            ' One condition per parameter, joined later with AND, as in the equality version.
            Dim alistWhere As New List(Of String)
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"
            ' Each parameter is first checked for the '@' prefix, then given either a LIKE or an
            ' equality condition.
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    ' Thrown inside the Try, so it reaches the caller wrapped by the catch below.
                    Throw New ApplicationException ("Parameter name missing leading '@'. " & _
                        "Parameter: " & aspParam.ParameterName)
                End If

                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A String value gets LIKE, while numbers, dates, booleans and Nothing
                ' get '='.
                If TypeOf aspParam.Value Is String Then
                    ' LIKE only widens the match when the caller puts wildcards in the value. For
                    ' example, a value of BRAKE% for @DESC gives [DESC] LIKE @DESC and matches
                    ' descriptions that start with BRAKE. A value without % or _ behaves much like
                    ' an equality test.
                    alistWhere.Add ("[" & aspParam.ParameterName.Trim ("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' For example, @TRANSH_ID with the Integer value 42 becomes [TRANSH_ID] =
                    ' @TRANSH_ID and matches only rows where that column is 42.
                    alistWhere.Add ("[" & aspParam.ParameterName.Trim ("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next
            If alistWhere.Count > 0 Then
                ' A mixed call, such as @DESC holding BRAKE% and @BRANCH_ID holding 3, gives WHERE
                ' [DESC] LIKE @DESC AND [BRANCH_ID] = @BRANCH_ID.
                strSQL &= " WHERE " & Join (alistWhere.ToArray(), " AND ")
            End If
            ' create connection.
            Using oConnection As New SqlConnection (g_strConnectionString)
                ' Opened only after the SQL text and all conditions are ready.
                oConnection.Open()
                ' create command.
                Using oCommand As New SqlCommand (strSQL, oConnection)
                    ' The values, including any wildcards, travel as parameters, so the pattern is
                    ' matched by the server as data and not read as SQL text.
                    oCommand.Parameters.AddRange (aspParams)
                    ' create data adaptor.
                    Using oAdaptor As New SqlDataAdapter (oCommand)
                        asData = New clsDsTRANSL()
                        ' Fills the new data set with every row that matches all of the
                        ' conditions.
                        oAdaptor.Fill (CType(asData, DataSet), "TRANSL")
                    End Using ' oAdaptor
                End Using ' oCommand
                ' The Using block still disposes the connection if this line is skipped by an
                ' exception.
                oConnection.Close()
            End Using ' oConnection
        Catch Ex As Threading.ThreadAbortException
            ' A thread abort is rethrown untouched.
            Throw
        Catch Ex As Exception
            ' Errors from building the text, connecting or filling all arrive here and are wrapped
            ' with the table name.
            Throw New ApplicationException ("clsDbTRANSL.GetDataSet: " & _
                "Error retrieving data from table ""TRANSL"": " & Ex.Message, Ex)
        End Try
        ' An empty TRANSL table is returned when no row matches the patterns.
        Return (asData)
    End Function

    ''' <summary>
    ''' Return all records from table "TRANSL" that satisfy a like condition.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort (ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSL
        ' Same pattern-or-equality filter as GetDataSetLike, followed by the caller's ORDER BY
        ' text.
        Dim asData As clsDsTRANSL
        Try
            Dim strSQL As String
            Dim aspParam As SqlParameter
            ' Condition texts, joined with AND once the loop ends.
            Dim alistWhere As New List(Of String)
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"
            ' Walks the parameters in the order given; that order only affects the order of the
            ' conditions, not which rows match.
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    ' A name without '@' stops the call here, before any connection is made.
                    Throw New ApplicationException ("Parameter name missing leading '@'. " & _
                        "Parameter: " & aspParam.ParameterName)
                End If

                ' String values select LIKE and all other values select '=', exactly as in
                ' GetDataSetLike.
                If TypeOf aspParam.Value Is String Then
                    ' The caller supplies any % or _ wildcards inside the parameter value itself.
                    alistWhere.Add ("[" & aspParam.ParameterName.Trim ("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Non-string values, including Nothing, get an equality condition.
                    alistWhere.Add ("[" & aspParam.ParameterName.Trim ("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next
            If alistWhere.Count > 0 Then
                ' Omitted when there are no parameters, leaving an unfiltered but sorted query.
                strSQL &= " WHERE " & Join (alistWhere.ToArray(), " AND ")
            End If
            ' Appended after the WHERE clause, as SQL requires. For example: ... WHERE [DESC] LIKE
            ' @DESC ORDER BY [ENT_DATE] DESC.
            strSQL &= " ORDER BY " & strOrderBy
            ' create connection.
            Using oConnection As New SqlConnection (g_strConnectionString)
                ' Opened once the complete statement text is ready.
                oConnection.Open()
                ' create command.
                Using oCommand As New SqlCommand (strSQL, oConnection)
                    ' Attaches the same objects whose names were used to build the conditions, so
                    ' every placeholder has a value.
                    oCommand.Parameters.AddRange (aspParams)
                    ' create data adaptor.
                    Using oAdaptor As New SqlDataAdapter (oCommand)
                        asData = New clsDsTRANSL()
                        ' Rows arrive filtered and sorted, and the DataTable keeps them in arrival
                        ' order.
                        oAdaptor.Fill (CType(asData, DataSet), "TRANSL")
                    End Using ' oAdaptor
                End Using ' oCommand
                ' Explicit close; disposal at End Using covers the failure path.
                oConnection.Close()
            End Using ' oConnection
        Catch Ex As Threading.ThreadAbortException
            ' Leaves thread aborts unwrapped.
            Throw
        Catch Ex As Exception
            ' Wraps pattern, sort and connection errors alike, with the original kept as
            ' InnerException.
            Throw New ApplicationException ("clsDbTRANSL.GetDataSet: " & _
                "Error retrieving data from table ""TRANSL"": " & Ex.Message, Ex)
        End Try
        ' Returns the matching rows in the requested order.
        Return (asData)
    End Function

    ''' <summary>
    ''' Return all records from table "TRANSL".
    ''' </summary>
    Friend Shared Function GetRecord() As clsDsTRANSL
        ' Takes no key and runs the same unfiltered SELECT as the parameterless GetDataSet, so it
        ' returns every row of TRANSL. Only the method name in its error message differs.
        Dim asData As clsDsTRANSL
        Try
            ' No WHERE or ORDER BY is ever added, so the row order is whatever the server returns.
            Dim strSQL As String
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[COMPANY_ID], " & _
                        "[BRANCH_ID], " & _
                        "[ID], " & _
                        "[TRANSH_ID], " & _
                        "[PRODDTL_ID], " & _
                        "[GLCHART_ID], " & _
                        "[ACCOUNT_ID], " & _
                        "[SALETYPE_ID], " & _
                        "[ENT_DATE], " & _
                        "[POST_DATE], " & _
                        "[YEAR], " & _
                        "[PERIOD], " & _
                        "[DESC], " & _
                        "[QTY], " & _
                        "[QTY_DEL_DOCKET], " & _
                        "[QTY_PRE_SOLD], " & _
                        "[QTY_LAYBY], " & _
                        "[QTY_BACK_ORDER], " & _
                        "[QTY_ORDERED], " & _
                        "[QTY_RECEIVED], " & _
                        "[QTY_CREDITED], " & _
                        "[HOURS_WORKED], " & _
                        "[USE_PACK_QTY], " & _
                        "[PACK_QTY], " & _
                        "[ORDERL_ID], " & _
                        "[PRE_SOLD_FLAG], " & _
                        "[RRP], " & _
                        "[UNIT_PRICE], " & _
                        "[AMOUNT], " & _
                        "[UNIT_COST], " & _
                        "[SALES_TAX], " & _
                        "[UNIT_TAX_COS], " & _
                        "[TAX_CLAIMABLE], " & _
                        "[DEPOSIT], " & _
                        "[DEPOSIT_AMOUNT], " & _
                        "[DEPOSIT_ID], " & _
                        "[DEPOSIT_CR_TYPE], " & _
                        "[ORIGINAL_INV], " & _
                        "[SOURCE], " & _
                        "[TYPE], " & _
                        "[NOTES], " & _
                        "[RO_NOTES], " & _
                        "[CR_INV_JOB_CARD], " & _
                        "[TAX_DIFFERENCE], " & _
                        "[COST_DIFFERENCE], " & _
                        "[TAX_ON_CRINV], " & _
                        "[VEHICLES_ID], " & _
                        "[COST_TYPE], " & _
                        "[KIT], " & _
                        "[PROMO_REC], " & _
                        "[SHIPPING_COST], " & _
                        "[DUTY], " & _
                        "[FILLED], " & _
                        "[PUMP], " & _
                        "[STOCKFILE_PRICE], " & _
                        "[CONTROL_NUMBER], " & _
                        "[GST_TYPE], " & _
                        "[FOR_BRANCH], " & _
                        "[WRECKTRH_ID], " & _
                        "[WRECKTRl_ID], " & _
                        "[BO_RECEIVE_ID], " & _
                        "[SUBLET_ID], " & _
                        "[FORCE_GST], " & _
                        "[RECON_REC], " & _
                        "[POSITION], " & _
                        "[FOREIGN_AMOUNT], " & _
                        "[HOLDBACK_AMT], " & _
                        "[CLAIM_AMT], " & _
                        "[BONUS_AMT], " & _
                        "[JOBCODE_ID], " & _
                        "[ReconL_ID], " & _
                        "[BackOrd_TransL], " & _
                        "[SERIAL_NO], " & _
                        "[LOYALTY_POINTS], " & _
                        "[LOYALTY_ACC_OR_RED], " & _
                        "[PARTS_ALLOCATED], " & _
                        "[FOR_SVC_CLAIM], " & _
                        "[FOR_BILLBACK], " & _
                        "[BILLBACK_REASON], " & _
                        "[RoyRel_Approv_No], " & _
                        "[RoyRel_AgreedAmt], " & _
                        "[Unit_Price_Orig], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [TRANSL]"
            ' create connection.
            Using oConnection As New SqlConnection (g_strConnectionString)
                ' Opened before Fill so the adapter uses the open connection as it is.
                oConnection.Open()
                ' create command.
                Using oCommand As New SqlCommand (strSQL, oConnection)
                    ' create data adaptor.
                    Using oAdaptor As New SqlDataAdapter (oCommand)
                        asData = New clsDsTRANSL()
                        ' Loads every row of the table into the new data set's TRANSL table.
                        oAdaptor.Fill (CType(asData, DataSet), "TRANSL")
                    End Using ' oAdaptor
                End Using ' oCommand
                ' The surrounding Using disposes the connection even when Fill throws.
                oConnection.Close()
            End Using ' oConnection
        Catch Ex As Threading.ThreadAbortException
            ' A thread abort passes through without being wrapped.
            Throw
        Catch Ex As Exception
            ' The message names GetRecord, which sets its failures apart in logs from those of the
            ' other functions here.
            Throw New ApplicationException ("clsDbTRANSL.GetRecord: " & _
                "Error retrieving data from table ""TRANSL"": " & Ex.Message, Ex)
        End Try
        ' The data set holds the whole table, or an empty TRANSL table if the table has no rows.
        Return (asData)
    End Function

#End Region ' Public Methods

End Class
