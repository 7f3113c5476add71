' Reads, deletes, inserts and updates rows of the TRANSL table through SqlClient commands, and
' declares the typed DataTable that holds those rows. The two read methods build a SELECT over a
' fixed column list. They turn each parameter's name into a WHERE condition and fill a clsDsTRANSL
' data set under the table name "TRANSL". Most methods run on a connection and transaction the
' caller supplies, so nothing is committed here. The parameterless Delete opens its own connection
' from g_strConnectionString instead. Failures are rethrown as ApplicationException with the
' original as InnerException, except ThreadAbortException, which the read and delete methods pass
' on unchanged.
Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbTRANSL

#Region "Methods & Functions"

#Region "Read"

    ''' <summary>
    ''' Retrieves a single record by primary key fields from table "TRANSL" and returns it as a data set.
    ''' </summary>
    ''' <param name="scConnection">
    ''' An open SqlConnection object to use for the database command.
    ''' </param>
    ''' <param name="stTransaction">
    ''' An open SqlTransaction object to use for the database command.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of SqlParameter objects containing the "where" clause parameters used to identify the row to retrieve.
    ''' </param>
    ''' <returns>
    ''' A clsDsTRANSL data set containing the record retrieved. If no record is found, the data set returned will have no data rows.
    ''' </returns>
    ''' <exception cref="System.ApplicationException">Parameter name missing leading '@'.</exception>
    ''' <exception cref="System.ApplicationException">Error retrieving data from table.</exception>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal stTransaction As SqlClient.SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSL
        ' Declared outside the Try so it can be returned after the block; it is only assigned
        ' inside the inner Using, so any earlier failure throws instead of reaching the Return.
        Dim dsData As clsDsTRANSL
        Try
            Dim strSQL As String
            Dim lstWhereColumns As New List(Of String)
            ' Columns are listed one by one rather than with *, so a column added to the table
            ' does not appear in the result until it is added here and in GetRecordLike as well.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            ' Each parameter's name, without its '@', is used as the column name, so names must
            ' match real TRANSL columns; for example "@TRANSH_ID" with value 17 becomes
            ' "[TRANSH_ID] = @TRANSH_ID".
            For Each scParam As SqlClient.SqlParameter In aspParams
                ' This throw happens inside the Try, so the general Catch below wraps it again;
                ' the caller gets an ApplicationException whose message starts
                ' "clsDbTRANSL.GetRecord: Error retrieving data" and whose InnerException holds
                ' the '@' message.
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ' Trim removes '@' from both ends of the name, and the bracketed name keeps
                ' columns such as DESC or YEAR usable as identifiers.
                lstWhereColumns.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next scParam
            ' With no parameters no WHERE is added and the whole table is returned; several
            ' parameters are ANDed, e.g. "@COMPANY_ID" and "@ID" give "WHERE [COMPANY_ID] =
            ' @COMPANY_ID AND [ID] = @ID".
            If lstWhereColumns.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereColumns.ToArray, " AND ")
            ' The command is enlisted in the caller's transaction; SqlClient requires this
            ' whenever the connection has a pending transaction, so the caller must pass the one
            ' that is open on scConnection.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's own parameter objects are attached to this command, and a
                ' SqlParameter can belong to only one SqlParameterCollection at a time, so each
                ' call needs fresh parameter objects.
                scCommand.Parameters.AddRange(aspParams)
                Using sdDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsData = New clsDsTRANSL
                    ' Fill leaves an already open connection open and puts the rows under the
                    ' table name "TRANSL"; when nothing matches, that table simply has no rows,
                    ' which is how "not found" is reported.
                    sdDataAdapter.Fill(dsData, "TRANSL")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' The abort is rethrown as it is, so callers see the ThreadAbortException itself
            ' rather than an ApplicationException wrapping it.
            Throw
        Catch ex As Exception
            ' The message keeps the original text, and the original exception is kept as
            ' InnerException, so SQL errors such as an unknown column name can still be inspected.
            Throw New ApplicationException("clsDbTRANSL.GetRecord: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Retrieves a single record using search criteria "LIKE" instead of "=" from table "TRANSL" and returns it as a data set.
    ''' </summary>
    ''' <param name="scConnection">
    ''' An open SqlConnection object to use for the database command.
    ''' </param>
    ''' <param name="stTransaction">
    ''' An open SqlTransaction object to use for the database command.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of SqlParameter objects containing the "where" clause parameters used to identify the row to retrieve.
    ''' </param>
    ''' <returns>
    ''' A clsDsTRANSL data set containing the record retrieved. If no record is found, the data set returned will have no data rows.
    ''' </returns>
    ''' <exception cref="System.ApplicationException">Parameter name missing leading '@'.</exception>
    ''' <exception cref="System.ApplicationException">Error retrieving data from table.</exception>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                         ByVal stTransaction As SqlClient.SqlTransaction, _
                                         ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSL
        Dim dsData As clsDsTRANSL
        Try
            Dim strSQL As String
            Dim lstWhereColumns As New List(Of String)
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [GLCHART_ID], [ACCOUNT_ID], [SALETYPE_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_DEL_DOCKET], [QTY_PRE_SOLD], [QTY_LAYBY], [QTY_BACK_ORDER], [QTY_ORDERED], [QTY_RECEIVED], [QTY_CREDITED], [HOURS_WORKED], [USE_PACK_QTY], [PACK_QTY], [ORDERL_ID], [PRE_SOLD_FLAG], [RRP], [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [UNIT_TAX_COS], [TAX_CLAIMABLE], [DEPOSIT], [DEPOSIT_AMOUNT], [DEPOSIT_ID], [DEPOSIT_CR_TYPE], [ORIGINAL_INV], [SOURCE], [TYPE], [NOTES], [RO_NOTES], [CR_INV_JOB_CARD], [TAX_DIFFERENCE], [COST_DIFFERENCE], [TAX_ON_CRINV], [VEHICLES_ID], [COST_TYPE], [KIT], [PROMO_REC], [SHIPPING_COST], [DUTY], [FILLED], [PUMP], [STOCKFILE_PRICE], [CONTROL_NUMBER], [GST_TYPE], [FOR_BRANCH], [WRECKTRH_ID], [WRECKTRl_ID], [BO_RECEIVE_ID], [SUBLET_ID], [FORCE_GST], [RECON_REC], [POSITION], [FOREIGN_AMOUNT], [HOLDBACK_AMT], [CLAIM_AMT], [BONUS_AMT], [JOBCODE_ID], [ReconL_ID], [BackOrd_TransL], [SERIAL_NO], [LOYALTY_POINTS], [LOYALTY_ACC_OR_RED], [PARTS_ALLOCATED], [FOR_SVC_CLAIM], [FOR_BILLBACK], [BILLBACK_REASON], [RoyRel_Approv_No], [RoyRel_AgreedAmt], [Unit_Price_Orig], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [TRANSL]"
            For Each scParam As SqlClient.SqlParameter In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ' Only String values are compared with LIKE, and the caller supplies any
                ' wildcards; for example "@DESC" = "BRAKE%" matches descriptions starting with
                ' BRAKE, while "BRAKE" alone matches only that exact text.
                If TypeOf scParam.Value Is String Then
                    lstWhereColumns.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    ' Numbers, dates, DBNull and a Nothing value (TypeOf Nothing Is String is
                    ' False) all fall back to an equality test, as in GetRecord.
                    lstWhereColumns.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next scParam
            If lstWhereColumns.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereColumns.ToArray, " AND ")
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsData = New clsDsTRANSL
                    sdDataAdapter.Fill(dsData, "TRANSL")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSL.GetRecord: Error retrieving data from table ""TRANSL"": " & ex.Message, ex)
        End Try
        Return dsData
    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes all records from table "TRANSL".
    ''' </summary>
    ''' <exception cref="System.ApplicationException">Error deleting data from table.</exception>
    Friend Shared Sub Delete()
        Try
            ' There is no WHERE clause, so every row in TRANSL is removed.
            Dim strSQL = "DELETE FROM [TRANSL]"
            ' Uses a private connection built from g_strConnectionString and no transaction, so
            ' the delete commits as soon as it runs and cannot be rolled back with any caller's
            ' work.
            Using cnCon As New SqlClient.SqlConnection(g_strConnectionString)
                cnCon.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, cnCon)
                    scCommand.ExecuteNonQuery()
                End Using
                ' If ExecuteNonQuery throws, this Close is skipped, but the Using block still
                ' disposes the connection on the way out.
                cnCon.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSL.Delete: Error deleting data from table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes all records from table "TRANSL" using an existing SqlConnection object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' An open SqlConnection object to use for the database command.
    ''' </param>
    ''' <exception cref="System.ApplicationException">Error deleting data from table.</exception>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection)
        Try
            Dim strSQL = "DELETE FROM [TRANSL]"
            ' No transaction is given; if scConnection has an active transaction, SqlClient
            ' rejects the command with InvalidOperationException, which is wrapped below, so use
            ' the overload that takes the transaction in that case.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSL.Delete: Error deleting data from table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes all records from table "TRANSL" using an existing SqlConnection object and SqlTransaction object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' An open SqlConnection object to use for the database command.
    ''' </param>
    ''' <param name="stTransaction">
    ''' An open SqlTransaction object to use for the database command.
    ''' </param>
    ''' <exception cref="System.ApplicationException">Error deleting data from table.</exception>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction)
        Try
            Dim strSQL = "DELETE FROM [TRANSL]"
            ' Runs inside the caller's transaction, so all deleted rows come back if the caller
            ' rolls back.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSL.Delete: Error deleting data from table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Inserts one TRANSL row from 30 separate arguments, one per column named in the INSERT list.
    ''' Columns left out of that list, such as RECNUM and GLCHART_ID, get whatever the database
    ''' supplies for them. The statement runs on the caller's connection and transaction, and every
    ''' exception comes back wrapped as ApplicationException.
    ''' </summary>
    Friend Shared Sub InsertSavedInvoiceDetails(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intCOMPANY_ID As Int32, ByVal intBRANCH_ID As Int32, ByVal intID As Int32, ByVal intTRANSH_ID As Int32, ByVal intPRODDTL_ID As Int32, ByVal intACCOUNT_ID As Int32, ByVal dtENT_DATE As DateTime, ByVal dtPOST_DATE As DateTime, ByVal shtYEAR As Int16, ByVal shtPERIOD As Int16, ByVal strDESC As String, ByVal decQTY As Decimal, ByVal decQTY_ORDERED As Decimal, ByVal strUSE_PACK_QTY As String, ByVal intPACK_QTY As Int32, ByVal decRRP As Decimal, ByVal decUNIT_PRICE As Decimal, ByVal decAMOUNT As Decimal, ByVal decUNIT_COST As Decimal, ByVal decSALES_TAX As Decimal, ByVal decTAX_CLAIMABLE As Decimal, ByVal strSOURCE As String, ByVal strTYPE As String, ByVal strNOTES As String, ByVal strCOST_TYPE As String, ByVal decSTOCKFILE_PRICE As Decimal, ByVal strGST_TYPE As String, ByVal intPOSITION As Int32, ByVal intSYNC_TOKEN As Int32?, ByVal intSYNC_NEW_REC As Int32?)
        Try
            Dim strSQL As String
            ' The column list and the VALUES list must stay in the same order and have the same 30
            ' entries; the parameters below are matched by name, so the order of the Add calls
            ' does not matter.
            strSQL = "INSERT INTO [TRANSL] ([COMPANY_ID], [BRANCH_ID], [ID], [TRANSH_ID], [PRODDTL_ID], [ACCOUNT_ID], [ENT_DATE], [POST_DATE], [YEAR], [PERIOD], [DESC], [QTY], [QTY_ORDERED], [USE_PACK_QTY], [PACK_QTY], [RRP] , [UNIT_PRICE], [AMOUNT], [UNIT_COST], [SALES_TAX], [TAX_CLAIMABLE], [SOURCE], [TYPE], [NOTES], [COST_TYPE], [STOCKFILE_PRICE], [GST_TYPE], [POSITION], [SYNC_TOKEN], [SYNC_NEW_REC])   " & _
                                   "VALUES (  @COMPANY_ID, @BRANCH_ID, @ID, @TRANSH_ID, @PRODDTL_ID, @ACCOUNT_ID, @ENT_DATE, @POST_DATE, @YEAR, @PERIOD, @DESC, @QTY, @QTY_ORDERED, @USE_PACK_QTY, @PACK_QTY, @RRP, @UNIT_PRICE, @AMOUNT, @UNIT_COST, @SALES_TAX, @TAX_CLAIMABLE, @SOURCE, @TYPE, @NOTES, @COST_TYPE, @STOCKFILE_PRICE, @GST_TYPE, @POSITION, @SYNC_TOKEN, @SYNC_NEW_REC)"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Each parameter is given an explicit SqlDbType, so values are sent as that SQL
                ' type rather than one inferred from the .NET value.
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                scCommand.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                scCommand.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                scCommand.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                scCommand.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                ' A parameter whose Value is Nothing is not sent at all and the statement then
                ' fails for a missing parameter, so Nothing is turned into DBNull to store NULL
                ' instead.
                If strDESC Is Nothing Then
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If

                scCommand.Parameters.Add("@QTY", SqlDbType.Decimal).Value = decQTY
                scCommand.Parameters.Add("@QTY_ORDERED", SqlDbType.Decimal).Value = decQTY_ORDERED
                ' Unlike DESC, these string arguments (USE_PACK_QTY, SOURCE, TYPE, NOTES,
                ' COST_TYPE, GST_TYPE) are assigned directly, so callers must pass real strings
                ' for them.
                scCommand.Parameters.Add("@USE_PACK_QTY", SqlDbType.Char).Value = strUSE_PACK_QTY
                scCommand.Parameters.Add("@PACK_QTY", SqlDbType.Int).Value = intPACK_QTY

                scCommand.Parameters.Add("@RRP", SqlDbType.Decimal).Value = decRRP

                scCommand.Parameters.Add("@UNIT_PRICE", SqlDbType.Decimal).Value = decUNIT_PRICE
                scCommand.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                scCommand.Parameters.Add("@UNIT_COST", SqlDbType.Decimal).Value = decUNIT_COST
                scCommand.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX

                scCommand.Parameters.Add("@TAX_CLAIMABLE", SqlDbType.Decimal).Value = decTAX_CLAIMABLE

                scCommand.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                scCommand.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                scCommand.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                scCommand.Parameters.Add("@COST_TYPE", SqlDbType.Char).Value = strCOST_TYPE
                scCommand.Parameters.Add("@STOCKFILE_PRICE", SqlDbType.Decimal).Value = decSTOCKFILE_PRICE
                scCommand.Parameters.Add("@GST_TYPE", SqlDbType.Char).Value = strGST_TYPE
                scCommand.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION

                ' The Nullable arguments follow the same rule as DESC: no value stores NULL, e.g.
                ' Nothing gives a NULL SYNC_TOKEN, while 5 stores 5.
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

                ' The insert is part of the caller's transaction; it is committed or rolled back
                ' only by the caller.
                scCommand.ExecuteNonQuery()

            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSL.InsertSavedInvoiceDetails: Error inserting record to table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Update"


    ''' <summary>
    ''' Updates one or more field values of a single record in table "TRANSL".
    ''' </summary>
    ''' <param name="scConnection">
    ''' An open SqlConnection object to use for the database command.
    ''' </param>
    ''' <param name="stTransaction">
    ''' An open SqlTransaction object to use for the database command.
    ''' </param>
    ''' <param name="intID">
    ''' The value used to identify the row to update (Primary Key).
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of one or more SqlParameter objects representing the field values to update.
    ''' </param>
    ''' <exception cref="System.ApplicationException">Parameter name missing leading '@'.</exception>
    ''' <exception cref="System.ApplicationException">Error updating record in table.</exception>
    Friend Shared Sub UpdateSavedInvoiceDetails(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intID As Int32, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Declared outside the Try; both are used only inside it.
        Dim strSQL As String
        Dim lstSetFields As New List(Of String)
        Try
            ' Each parameter becomes one SET assignment. A name without '@' throws, and because
            ' the throw is inside the Try it is wrapped again by the Catch below.
            For Each scParam As SqlClient.SqlParameter In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ' TrimStart removes only the leading '@'; for example "@QTY" = 3 and "@AMOUNT" =
                ' 30 give "SET [QTY] = @QTY, [AMOUNT] = @AMOUNT WHERE ID=@ID".
                lstSetFields.Add("[" & scParam.ParameterName.TrimStart("@"c) & "] = " & scParam.ParameterName)
            Next scParam
            ' With no parameters the SET list is empty and the server rejects the statement, which
            ' reaches the caller as the wrapped ApplicationException.
            strSQL = "UPDATE [TRANSL] " & _
                        "SET " & String.Join(", ", lstSetFields.ToArray) & " " & _
                        "WHERE ID=@ID"
            ' This runs in the caller's transaction, so it is rolled back with the rest of it.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The key parameter is added alongside the caller's parameters; every row whose ID
                ' equals intID is updated, and no matching row is not an error because the
                ' affected-row count is discarded.
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSL.UpdateSavedInvoiceDetails: Error updating record in table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#End Region


    ''' <summary>
    ''' Represents the strongly named DataTable class for table "TRANSL".
    ''' </summary>
    Partial Friend Class clsDtTRANSL
        Inherits TypedTableBase(Of clsDrTRANSL)

#Region "Private Fields"
        ''' <summary>
        ''' Each field holds the DataColumn for the TRANSL column of the same name and is returned
        ''' unchanged by the matching ...Column property.
        ''' </summary>
        Private m_dcRECNUM As DataColumn
        Private m_dcCOMPANY_ID As DataColumn
        Private m_dcBRANCH_ID As DataColumn
        Private m_dcID As DataColumn
        Private m_dcTRANSH_ID As DataColumn
        Private m_dcPRODDTL_ID As DataColumn
        Private m_dcGLCHART_ID As DataColumn
        Private m_dcACCOUNT_ID As DataColumn
        Private m_dcSALETYPE_ID As DataColumn
        Private m_dcENT_DATE As DataColumn
        Private m_dcPOST_DATE As DataColumn
        Private m_dcYEAR As DataColumn
        Private m_dcPERIOD As DataColumn
        Private m_dcDESC As DataColumn
        Private m_dcQTY As DataColumn
        Private m_dcQTY_DEL_DOCKET As DataColumn
        Private m_dcQTY_PRE_SOLD As DataColumn
        Private m_dcQTY_LAYBY As DataColumn
        Private m_dcQTY_BACK_ORDER As DataColumn
        Private m_dcQTY_ORDERED As DataColumn
        Private m_dcQTY_RECEIVED As DataColumn
        Private m_dcQTY_CREDITED As DataColumn
        Private m_dcHOURS_WORKED As DataColumn
        Private m_dcUSE_PACK_QTY As DataColumn
        Private m_dcPACK_QTY As DataColumn
        Private m_dcORDERL_ID As DataColumn
        Private m_dcPRE_SOLD_FLAG As DataColumn
        Private m_dcRRP As DataColumn
        Private m_dcUNIT_PRICE As DataColumn
        Private m_dcAMOUNT As DataColumn
        Private m_dcUNIT_COST As DataColumn
        Private m_dcSALES_TAX As DataColumn
        Private m_dcUNIT_TAX_COS As DataColumn
        Private m_dcTAX_CLAIMABLE As DataColumn
        Private m_dcDEPOSIT As DataColumn
        Private m_dcDEPOSIT_AMOUNT As DataColumn
        Private m_dcDEPOSIT_ID As DataColumn
        Private m_dcDEPOSIT_CR_TYPE As DataColumn
        Private m_dcORIGINAL_INV As DataColumn
        Private m_dcSOURCE As DataColumn
        Private m_dcTYPE As DataColumn
        Private m_dcNOTES As DataColumn
        Private m_dcRO_NOTES As DataColumn
        Private m_dcCR_INV_JOB_CARD As DataColumn
        Private m_dcTAX_DIFFERENCE As DataColumn
        Private m_dcCOST_DIFFERENCE As DataColumn
        Private m_dcTAX_ON_CRINV As DataColumn
        Private m_dcVEHICLES_ID As DataColumn
        Private m_dcCOST_TYPE As DataColumn
        Private m_dcKIT As DataColumn
        Private m_dcPROMO_REC As DataColumn
        Private m_dcSHIPPING_COST As DataColumn
        Private m_dcDUTY As DataColumn
        Private m_dcFILLED As DataColumn
        Private m_dcPUMP As DataColumn
        Private m_dcSTOCKFILE_PRICE As DataColumn
        Private m_dcCONTROL_NUMBER As DataColumn
        Private m_dcGST_TYPE As DataColumn
        Private m_dcFOR_BRANCH As DataColumn
        Private m_dcWRECKTRH_ID As DataColumn
        Private m_dcWRECKTRl_ID As DataColumn
        Private m_dcBO_RECEIVE_ID As DataColumn
        Private m_dcSUBLET_ID As DataColumn
        Private m_dcFORCE_GST As DataColumn
        Private m_dcRECON_REC As DataColumn
        Private m_dcPOSITION As DataColumn
        Private m_dcFOREIGN_AMOUNT As DataColumn
        Private m_dcHOLDBACK_AMT As DataColumn
        Private m_dcCLAIM_AMT As DataColumn
        Private m_dcBONUS_AMT As DataColumn
        Private m_dcJOBCODE_ID As DataColumn
        Private m_dcReconL_ID As DataColumn
        Private m_dcBackOrd_TransL As DataColumn
        Private m_dcSERIAL_NO As DataColumn
        Private m_dcLOYALTY_POINTS As DataColumn
        Private m_dcLOYALTY_ACC_OR_RED As DataColumn
        Private m_dcPARTS_ALLOCATED As DataColumn
        Private m_dcFOR_SVC_CLAIM As DataColumn
        Private m_dcFOR_BILLBACK As DataColumn
        Private m_dcBILLBACK_REASON As DataColumn
        Private m_dcRoyRel_Approv_No As DataColumn
        Private m_dcRoyRel_AgreedAmt As DataColumn
        Private m_dcUnit_Price_Orig As DataColumn
        Private m_dcSYNC_TOKEN As DataColumn
        Private m_dcSYNC_NEW_REC As DataColumn
#End Region

#Region "Events"
        ''' <summary>
        ''' Row-change events declared with the table-specific TRANSLRowChangeEventHandler delegate
        ''' rather than the general DataRowChangeEventHandler.
        ''' </summary>
        Public Event TRANSLRowChanging As TRANSLRowChangeEventHandler
        Public Event TRANSLRowChanged As TRANSLRowChangeEventHandler
        Public Event TRANSLRowDeleting As TRANSLRowChangeEventHandler
        Public Event TRANSLRowDeleted As TRANSLRowChangeEventHandler
#End Region


#Region "Constructors"


        ''' <summary>
        ''' Creates a new instance of the clsDtTRANSL data table class.
        ''' </summary>
        Public Sub New()
            ' TableName is "TRANSL", the same name GetRecord and GetRecordLike pass to Fill;
            ' BeginInit and EndInit bracket InitClass so the schema is set up as one
            ' initialization.
            Me.TableName = "TRANSL"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies settings from an existing table; table.DataSet must not be Nothing, because each
        ''' comparison reads it.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source table differs
            ' from its data set; otherwise this table keeps its own values.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their ToString text, the culture name, rather than as
            ' objects.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Serialization constructor: the base constructor rebuilds the table from info, and only
        ''' InitVars runs afterwards, not InitClass as in the public constructor.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Each ...Column property returns its field as it stands, so it gives Nothing until that
        ''' field has been assigned.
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

        Public ReadOnly Property IDColumn() As DataColumn
            Get
                Return Me.m_dcID
            End Get
        End Property

        Public ReadOnly Property TRANSH_IDColumn() As DataColumn
            Get
                Return Me.m_dcTRANSH_ID
            End Get
        End Property

        Public ReadOnly Property PRODDTL_IDColumn() As DataColumn
            Get
                Return Me.m_dcPRODDTL_ID
            End Get
        End Property

        Public ReadOnly Property GLCHART_IDColumn() As DataColumn
            Get
                Return Me.m_dcGLCHART_ID
            End Get
        End Property

        Public ReadOnly Property ACCOUNT_IDColumn() As DataColumn
            Get
                Return Me.m_dcACCOUNT_ID
            End Get
        End Property

        Public ReadOnly Property SALETYPE_IDColumn() As DataColumn
            Get
                Return Me.m_dcSALETYPE_ID
            End Get
        End Property

        Public ReadOnly Property ENT_DATEColumn() As DataColumn
            Get
                Return Me.m_dcENT_DATE
            End Get
        End Property

        Public ReadOnly Property POST_DATEColumn() As DataColumn
            Get
                Return Me.m_dcPOST_DATE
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

        Public ReadOnly Property DESCColumn() As DataColumn
            Get
                Return Me.m_dcDESC
            End Get
        End Property

        Public ReadOnly Property QTYColumn() As DataColumn
            Get
                Return Me.m_dcQTY
            End Get
        End Property

        Public ReadOnly Property QTY_DEL_DOCKETColumn() As DataColumn
            Get
                Return Me.m_dcQTY_DEL_DOCKET
            End Get
        End Property

        Public ReadOnly Property QTY_PRE_SOLDColumn() As DataColumn
            Get
                Return Me.m_dcQTY_PRE_SOLD
            End Get
        End Property

        Public ReadOnly Property QTY_LAYBYColumn() As DataColumn
            Get
                Return Me.m_dcQTY_LAYBY
            End Get
        End Property

        Public ReadOnly Property QTY_BACK_ORDERColumn() As DataColumn
            Get
                Return Me.m_dcQTY_BACK_ORDER
            End Get
        End Property

        Public ReadOnly Property QTY_ORDEREDColumn() As DataColumn
            Get
                Return Me.m_dcQTY_ORDERED
            End Get
        End Property

        Public ReadOnly Property QTY_RECEIVEDColumn() As DataColumn
            Get
                Return Me.m_dcQTY_RECEIVED
            End Get
        End Property

        Public ReadOnly Property QTY_CREDITEDColumn() As DataColumn
            Get
                Return Me.m_dcQTY_CREDITED
            End Get
        End Property

        Public ReadOnly Property HOURS_WORKEDColumn() As DataColumn
            Get
                Return Me.m_dcHOURS_WORKED
            End Get
        End Property

        Public ReadOnly Property USE_PACK_QTYColumn() As DataColumn
            Get
                Return Me.m_dcUSE_PACK_QTY
            End Get
        End Property

        Public ReadOnly Property PACK_QTYColumn() As DataColumn
            Get
                Return Me.m_dcPACK_QTY
            End Get
        End Property

        Public ReadOnly Property ORDERL_IDColumn() As DataColumn
            Get
                Return Me.m_dcORDERL_ID
            End Get
        End Property

        Public ReadOnly Property PRE_SOLD_FLAGColumn() As DataColumn
            Get
                Return Me.m_dcPRE_SOLD_FLAG
            End Get
        End Property

        Public ReadOnly Property RRPColumn() As DataColumn
            Get
                Return Me.m_dcRRP
            End Get
        End Property

        Public ReadOnly Property UNIT_PRICEColumn() As DataColumn
            Get
                Return Me.m_dcUNIT_PRICE
            End Get
        End Property

        Public ReadOnly Property AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcAMOUNT
            End Get
        End Property

        Public ReadOnly Property UNIT_COSTColumn() As DataColumn
            Get
                Return Me.m_dcUNIT_COST
            End Get
        End Property

        Public ReadOnly Property SALES_TAXColumn() As DataColumn
            Get
                Return Me.m_dcSALES_TAX
            End Get
        End Property

#End Region


    End Class

End Class
