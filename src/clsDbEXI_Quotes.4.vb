Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbEXI_Quotes

#Region "Methods to return a clsDsEXI_Quotes dataset"

#Region "Methods to return a clsDsEXI_Quotes dataset - GetDataSetSort(...)"

    '''<summary>Returns a strongly typed clsDsEXI_Quotes dataset filled with the data from the "EXI_Quotes" table for a specific RecordID using a sorted order</summary>
    '''<param name="strOrderBy">A string containing the sort order as would be specified in a SQL statement. (i.e. "[Field1] ASC, [Field2] DESC")</param> 
    '''<param name="guidRecordID">A guid variable containing the existing RecordID</param> 
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidRecordID As System.Guid) As clsDsEXI_Quotes

        Dim dsReturn As clsDsEXI_Quotes

        Try

            ' A sort order cannot be passed as a SQL parameter, so it is checked by
            ' ValidateOrderBy before it is concatenated into the statement.
            Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID ORDER BY " & ValidateOrderBy(strOrderBy)

            ' This method opens and disposes its own connection from g_strConnectionString. The
            ' Using disposes it even when Fill throws, so the Close below only runs when the query
            ' succeeds.
            Using cnTrialLoad As New SqlClient.SqlConnection(g_strConnectionString)

                cnTrialLoad.Open()

                Using cmdTrialLoad As New SqlClient.SqlCommand(strSQL, cnTrialLoad)

                    ' AddWithValue infers the UniqueIdentifier type from the Guid value.
                    cmdTrialLoad.Parameters.AddWithValue("@RecordID", guidRecordID)

                    Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdTrialLoad)

                        dsReturn = New clsDsEXI_Quotes

                        ' The table name maps the result into the dataset's EXI_Quotes table.
                        ' Without it, Fill would add a new table named "Table" and leave the typed
                        ' table empty.
                        daSelectCmd.Fill(dsReturn, "EXI_Quotes")

                    End Using

                End Using

                cnTrialLoad.Close()

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            ' ThreadAbortException is rethrown as is, so an aborting thread is not reported as a
            ' data error by the wrapping catch below.
            Throw
        Catch thrException As Exception

            ' Every other failure, including an invalid sort order, is wrapped in an
            ' ApplicationException that keeps the original exception as InnerException.
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        ' When no record has this RecordID, a dataset with an empty EXI_Quotes table is returned,
        ' not Nothing.
        Return dsReturn

    End Function

#End Region

#Region "Methods to return a clsDsEXI_Quotes dataset - GetRecord(...)"

    '''<summary>Returns a strongly typed clsDsEXI_Quotes dataset filled with the data from the "EXI_Quotes" table for a specific rowguid</summary>
    '''<param name="guidRecordID">A guid variable containing the existing RecordID</param> 
    Friend Shared Function GetRecord(ByVal guidRecordID As System.Guid) As clsDsEXI_Quotes

        Dim dsReturn As clsDsEXI_Quotes

        Try

            Dim strSQL As String = _
                 "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
                 "FROM [EXI_Quotes] " & _
                 "WHERE [RecordID] = @RecordID"

            Using cnTrialLoad As New SqlClient.SqlConnection(g_strConnectionString)


                cnTrialLoad.Open()

                Using cmdTrialLoad As New SqlClient.SqlCommand(strSQL, cnTrialLoad)

                    cmdTrialLoad.Parameters.AddWithValue("@RecordID", guidRecordID)

                    Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdTrialLoad)

                        dsReturn = New clsDsEXI_Quotes

                        daSelectCmd.Fill(dsReturn, "EXI_Quotes")

                    End Using

                End Using


                cnTrialLoad.Close()

            End Using


        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetRecord: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)
        End Try

        ' When no record matches, the dataset holds an empty EXI_Quotes table rather than being
        ' Nothing.
        Return dsReturn

    End Function

#End Region

#Region "Methods to return a clsDsEXI_Quotes dataset - GetRecord(...)"

    '''<summary>Returns a strongly typed clsDsEXI_Quotes dataset filled with the data from the "EXI_Quotes" table for specific fields</summary>
    '''<param name="aspParams">A param array of SqlParameter objects used to filter the datatable obtained</param>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes

        ' An empty argument list selects the whole table. Each parameter name must be "@" followed
        ' by a column name of EXI_Quotes.
        Dim dsReturn As clsDsEXI_Quotes

        Try

            Dim lstWheres As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            For Each spParam As SqlParameter In aspParams

                ' Without the leading '@', the name written into the SQL would not refer to a
                ' parameter. The check throws before any connection is opened.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' The column name is the parameter name with '@' trimmed from both ends, so
                ' "@AccountID" filters on [AccountID]. The name itself is written into the SQL
                ' text, while the value stays a bound parameter. Each parameter adds one clause,
                ' and the clauses are joined with AND.
                lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)


            Next

            ' When no parameters are passed, no WHERE is added and every row of the table is
            ' returned.
            If lstWheres.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray, " AND ")

            End If

            Using cnTrialLoad As New SqlClient.SqlConnection(g_strConnectionString)


                cnTrialLoad.Open()

                Using cmdTrialLoad As New SqlClient.SqlCommand(strSQL, cnTrialLoad)

                    ' AddRange attaches the caller's SqlParameter objects to this command. ADO.NET
                    ' lets a SqlParameter belong to only one parameter collection at a time, so
                    ' passing the same objects into a later call throws.
                    cmdTrialLoad.Parameters.AddRange(aspParams)

                    Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdTrialLoad)

                        dsReturn = New clsDsEXI_Quotes

                        daSelectCmd.Fill(dsReturn, "EXI_Quotes")

                    End Using

                End Using

                cnTrialLoad.Close()

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetRecord: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dsReturn

    End Function

    '''<summary>Returns a strongly typed clsDsEXI_Quotes dataset filled with the data from the "EXI_Quotes" table for specific fields, using LIKE for string values</summary>
    '''<param name="aspParams">A param array of SqlParameter objects used to filter the datatable obtained</param>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes

        ' Same as the exact-match GetRecord, except that string values are compared with LIKE.
        Dim dsReturn As clsDsEXI_Quotes

        Try

            Dim lstWheres As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' Only a value whose runtime type is String is matched with LIKE. The caller
                ' supplies any % or _ wildcards in the value; without them the match behaves like
                ' equality. Guids, numbers, dates and booleans still use "=".
                If TypeOf spParam.Value Is String Then
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A DBNull value produces "[Column] = @Column". Under the default ANSI_NULLS
                    ' setting this matches no rows, including rows where the column is NULL.
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstWheres.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            Using cnTrialLoad As New SqlClient.SqlConnection(g_strConnectionString)


                cnTrialLoad.Open()

                Using cmdTrialLoad As New SqlClient.SqlCommand(strSQL, cnTrialLoad)

                    cmdTrialLoad.Parameters.AddRange(aspParams)

                    Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdTrialLoad)

                        dsReturn = New clsDsEXI_Quotes

                        daSelectCmd.Fill(dsReturn, "EXI_Quotes")

                    End Using

                End Using

                cnTrialLoad.Close()

            End Using


        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetRecord: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dsReturn

    End Function

#End Region

#End Region

#Region "Methods to return a clsDbEXI_Quotes.clsDrEXI_Quotes datarow"

#Region "Methods to return a clsDbEXI_Quotes.clsDrEXI_Quotes datarow - GetDataRow(...)"

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDrEXI_Quotes datarow filled with the data from the "EXI_Quotes" table</summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDbEXI_Quotes.clsDrEXI_Quotes

        ' Returns the first row of the whole table, or Nothing when the table is empty. With no
        ' ORDER BY, SQL Server does not define which row comes first.
        Dim drReturn As clsDbEXI_Quotes.clsDrEXI_Quotes = Nothing

        Try

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            ' The caller owns scConnection, and it is neither opened nor closed here. Fill opens a
            ' closed connection and closes it again afterwards, but leaves an already open
            ' connection open.
            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    Using dtData As New clsDbEXI_Quotes.clsDtEXI_Quotes
                        daSelectCmd.Fill(dtData)

                        If dtData.Rows.Count > 0 Then drReturn = CType(dtData.Rows(0), clsDbEXI_Quotes.clsDrEXI_Quotes)

                    End Using

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataRow: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return drReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDrEXI_Quotes datarow filled with the data from the "EXI_Quotes" table for specific fields</summary>
    '''<param name="scConnection">The SqlConnection to use to retrieve the data with</param>
    '''<param name="aspParams">A param array of SqlParameter objects used to filter the datatable obtained</param>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_Quotes.clsDrEXI_Quotes

        ' Returns Nothing when no row matches the filter.
        Dim drReturn As clsDbEXI_Quotes.clsDrEXI_Quotes = Nothing

        Try

            Dim lstWheres As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' As in the dataset methods, a DBNull value here never matches a NULL column under
                ' the default ANSI_NULLS setting.
                lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)


            Next

            If lstWheres.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelectCmd.Parameters.AddRange(aspParams)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    Using dtData As New clsDbEXI_Quotes.clsDtEXI_Quotes
                        daSelectCmd.Fill(dtData)

                        ' Only the first matching row is returned and any further matches are
                        ' dropped. Because the query has no ORDER BY, which match comes first is
                        ' not defined.
                        If dtData.Rows.Count > 0 Then drReturn = CType(dtData.Rows(0), clsDbEXI_Quotes.clsDrEXI_Quotes)

                    End Using

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataRow: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return drReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDrEXI_Quotes datarow filled with the data from the "EXI_Quotes" table for specific fields, using LIKE for string values</summary>
    '''<param name="scConnection">The SqlConnection to use to retrieve the data with</param>
    '''<param name="aspParams">A param array of SqlParameter objects used to filter the datatable obtained</param>
    Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_Quotes.clsDrEXI_Quotes

        ' String values are matched with LIKE, so a wildcard pattern can match several rows, and
        ' only the first is returned.
        Dim drReturn As clsDbEXI_Quotes.clsDrEXI_Quotes = Nothing

        Try

            Dim lstWheres As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstWheres.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelectCmd.Parameters.AddRange(aspParams)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    Using dtData As New clsDbEXI_Quotes.clsDtEXI_Quotes
                        daSelectCmd.Fill(dtData)

                        ' When several rows match, which one is returned is not defined, because
                        ' the query has no ORDER BY.
                        If dtData.Rows.Count > 0 Then drReturn = CType(dtData.Rows(0), clsDbEXI_Quotes.clsDrEXI_Quotes)

                    End Using

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataRow: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return drReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDrEXI_Quotes datarow filled with the data from the "EXI_Quotes" table for a specific rowguid</summary>
    '''<param name="scConnection">The SqlConnection to use to retrieve the records with</param>
    '''<param name="guidRecordID">A guid variable containing the existing RecordID</param> 
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal guidRecordID As System.Guid) As clsDbEXI_Quotes.clsDrEXI_Quotes

        ' Returns Nothing when no record has this RecordID.
        Dim drReturn As clsDbEXI_Quotes.clsDrEXI_Quotes = Nothing

        Try

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes] " & _
             "WHERE [RecordID] = @RecordID"

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelectCmd.Parameters.AddWithValue("@RecordID", guidRecordID)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    Using dtData As New clsDbEXI_Quotes.clsDtEXI_Quotes
                        daSelectCmd.Fill(dtData)

                        If dtData.Rows.Count > 0 Then drReturn = CType(dtData.Rows(0), clsDbEXI_Quotes.clsDrEXI_Quotes)

                    End Using

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataRow: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return drReturn

    End Function

#End Region

#End Region

#Region "Methods to return a clsDbEXI_Quotes.clsDtEXI_Quotes datatable"

#Region "Methods to return a clsDbEXI_Quotes.clsDtEXI_Quotes datatable - GetDataTable(...)"

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDtEXI_Quotes datatable filled with the data from the "EXI_Quotes" table</summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDbEXI_Quotes.clsDtEXI_Quotes

        ' Loads every row of the table in a single query on the caller's connection.
        Dim dtReturn As clsDbEXI_Quotes.clsDtEXI_Quotes
        Try

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            ' As in the other connection-taking methods, the caller's connection is left in the
            ' open or closed state it arrived in.
            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    dtReturn = New clsDbEXI_Quotes.clsDtEXI_Quotes

                    daSelectCmd.Fill(dtReturn)

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dtReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDtEXI_Quotes datatable filled with the data from the "EXI_Quotes" table using a sorted order</summary>
    '''<param name="strOrderBy">A string containing the sort order as would be specified in a SQL statement. (i.e. "[Field1] ASC, [Field2] DESC")</param> 
    '''<param name="scConnection">The SqlConnection to use to retrieve the data with</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDbEXI_Quotes.clsDtEXI_Quotes

        ' The sort is validated while the SQL text is built, so an invalid order throws before any
        ' command is created.
        Dim dtReturn As clsDbEXI_Quotes.clsDtEXI_Quotes
        Try

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes] " & _
             "ORDER BY " & ValidateOrderBy(strOrderBy)

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    dtReturn = New clsDbEXI_Quotes.clsDtEXI_Quotes

                    daSelectCmd.Fill(dtReturn)

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dtReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDtEXI_Quotes datatable filled with the data from the "EXI_Quotes" table for specific fields</summary>
    '''<param name="scConnection">The SqlConnection to use to retrieve the data with</param>
    '''<param name="aspParams">A param array of SqlParameter objects used to filter the datatable obtained</param>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_Quotes.clsDtEXI_Quotes

        Dim dtReturn As clsDbEXI_Quotes.clsDtEXI_Quotes
        Try

            Dim lstWheres As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            If lstWheres.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray, " AND ")

            End If

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelectCmd.Parameters.AddRange(aspParams)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    dtReturn = New clsDbEXI_Quotes.clsDtEXI_Quotes

                    daSelectCmd.Fill(dtReturn)

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dtReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDtEXI_Quotes datatable filled with the data from the "EXI_Quotes" table for specific fields using a sorted order</summary>
    '''<param name="strOrderBy">A string containing the sort order as would be specified in a SQL statement. (i.e. "[Field1] ASC, [Field2] DESC")</param> 
    '''<param name="scConnection">The SqlConnection to use to retrieve the data with</param>
    '''<param name="aspParams">A param array of SqlParameter objects used to filter the datatable obtained</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_Quotes.clsDtEXI_Quotes

        ' The filters build the WHERE clause first, and the sort is appended after it.
        Dim dtReturn As clsDbEXI_Quotes.clsDtEXI_Quotes
        Try

            Dim lstWheres As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            If lstWheres.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray, " AND ")

            End If

            ' ORDER BY must follow the WHERE clause, so the sort is appended only after the
            ' filters have been joined.
            strSQL = strSQL & " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelectCmd.Parameters.AddRange(aspParams)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    dtReturn = New clsDbEXI_Quotes.clsDtEXI_Quotes

                    daSelectCmd.Fill(dtReturn)

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dtReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDtEXI_Quotes datatable filled with the data from the "EXI_Quotes" table for specific fields, using LIKE for string values</summary>
    '''<param name="scConnection">The SqlConnection to use to retrieve the data with</param>
    '''<param name="aspParams">A param array of SqlParameter objects used to filter the datatable obtained</param>
    Friend Shared Function GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_Quotes.clsDtEXI_Quotes

        ' Same as the exact-match GetDataTable, except that string values are compared with LIKE.
        Dim dtReturn As clsDbEXI_Quotes.clsDtEXI_Quotes

        Try

            Dim lstWheres As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstWheres.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray, " AND ")

            End If

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelectCmd.Parameters.AddRange(aspParams)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    dtReturn = New clsDbEXI_Quotes.clsDtEXI_Quotes

                    daSelectCmd.Fill(dtReturn)

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dtReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDtEXI_Quotes datatable filled with the data from the "EXI_Quotes" table for specific fields, using LIKE for string values and a sorted order</summary>
    '''<param name="strOrderBy">A string containing the sort order as would be specified in a SQL statement. (i.e. "[Field1] ASC, [Field2] DESC")</param> 
    '''<param name="scConnection">The SqlConnection to use to retrieve the data with</param>
    '''<param name="aspParams">A param array of SqlParameter objects used to filter the datatable obtained</param>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_Quotes.clsDtEXI_Quotes

        ' Combines the LIKE filtering of GetDataTableLike with the sort validation used by
        ' GetDataTableSort.
        Dim dtReturn As clsDbEXI_Quotes.clsDtEXI_Quotes

        Try

            Dim lstWheres As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstWheres.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            ' Appended after the WHERE clause, which SQL requires.
            strSQL = strSQL & " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelectCmd.Parameters.AddRange(aspParams)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    dtReturn = New clsDbEXI_Quotes.clsDtEXI_Quotes

                    daSelectCmd.Fill(dtReturn)

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dtReturn

    End Function

    '''<summary>Returns a strongly typed clsDbEXI_Quotes.clsDtEXI_Quotes datatable filled with the data from the "EXI_Quotes" table for a specific rowguid</summary>
    '''<param name="scConnection">The SqlConnection to use to retrieve the records with</param>
    '''<param name="guidRecordID">A guid variable containing the existing RecordID</param> 
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal guidRecordID As System.Guid) As clsDbEXI_Quotes.clsDtEXI_Quotes

        ' Returns an empty table, not Nothing, when no record has this RecordID.
        Dim dtReturn As clsDbEXI_Quotes.clsDtEXI_Quotes
        Try

            Dim strSQL As String = _
             "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
             "FROM [EXI_Quotes] " & _
             "WHERE [RecordID] = @RecordID"

            Using cmdSelectCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelectCmd.Parameters.AddWithValue("@RecordID", guidRecordID)

                Using daSelectCmd As New System.Data.SqlClient.SqlDataAdapter(cmdSelectCmd)

                    dtReturn = New clsDbEXI_Quotes.clsDtEXI_Quotes

                    daSelectCmd.Fill(dtReturn)

                End Using

            End Using

        Catch thrException As System.Threading.ThreadAbortException

            Throw
        Catch thrException As Exception

            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & thrException.Message, thrException)

        End Try

        Return dtReturn

    End Function

#End Region

#End Region

    '''<summary>Checks that a sort order only names columns of the "EXI_Quotes" table, each optionally followed by ASC or DESC</summary>
    '''<param name="strOrderBy">A string containing the sort order as would be specified in a SQL statement. (i.e. "[Field1] ASC, [Field2] DESC")</param> 
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

        ' This list must match the SELECT column lists in this class. A column added to the
        ' queries cannot be sorted on until it is added here too.
        Dim astrColumns() As String = {"RecordID", "BranchID", "AccountID", "Location", "SaleManID", "WorkOrderNo", "AssetNo", "SupplierCode", "DateEntered", "TransHID", "Synced", "Exported", "IsRivetQuote"}

        ' Each comma-separated part is checked on its own. For example, "[DateEntered] DESC,
        ' AssetNo" gives the parts "[DateEntered] DESC" (two words) and " AssetNo" (one word), and
        ' both pass. An empty string, or a trailing comma as in "RecordID,", gives a part with no
        ' words, which the length test rejects.
        For Each strPart As String In Split(strOrderBy, ",")

            Dim astrWords() As String = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)

            ' Only "column" or "column direction" is accepted. A bracketed name containing a space
            ' splits into two words and then fails the direction test. Any third token also fails.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Brackets are stripped only from the ends, and names are compared without regard to
            ' case, so "dateentered", "DateEntered" and "[DateEntered]" all pass.
            If Not astrColumns.Contains(astrWords(0).TrimStart("["c).TrimEnd("]"c), StringComparer.OrdinalIgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Direction words are compared without regard to case. "desc" passes, while
            ' "DESCENDING" is rejected.
            If astrWords.Length = 2 AndAlso Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

        Next

        ' The caller's text is returned unchanged rather than rebuilt from the checked pieces, so
        ' what is spliced after ORDER BY is exactly what passed the checks below. A failure here
        ' is thrown inside the caller's Try and reaches the caller wrapped in that method's
        ' ApplicationException.
        Return strOrderBy

    End Function

End Class
