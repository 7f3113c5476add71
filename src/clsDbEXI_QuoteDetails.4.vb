' Reads rows of the EXI_QuoteDetails table into typed containers: a single row
' (clsDrEXI_QuoteDetails), a table (clsDtEXI_QuoteDetails) or a dataset (clsDsEXI_QuoteDetails).
' Every method selects the same nine columns, may narrow them with a WHERE clause, may append
' caller-supplied ORDER BY text, and then lets a SqlDataAdapter fill the container over the
' caller's connection. In the ParamArray overloads the filter comes from the parameters
' themselves: each name minus its leading "@" is used as a column name, and the clauses are joined
' with AND; in the Like variants, string-valued parameters use LIKE instead of "=". The connection
' is never opened or closed here, because SqlDataAdapter.Fill opens a closed connection and closes
' it again afterwards but leaves an open one open. Any failure other than a thread abort is
' rethrown as an ApplicationException that carries a method label and the original exception.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Data.SqlClient


Partial Friend Class clsDbEXI_QuoteDetails

    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrEXI_QuoteDetails
        Dim drReturn As clsDrEXI_QuoteDetails = Nothing
        Try
            Dim strSQL As String
            Dim spParam As SqlClient.SqlParameter
            Dim asVals As New List(Of String)

            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                ' Each name serves twice, once as the SQL placeholder and once, stripped, as the
                ' column name, so it must begin with "@". This exception is raised inside the Try,
                ' so the general handler below wraps it, and the caller sees it as the inner
                ' exception of a second ApplicationException.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes every "@" from both ends, so "@ItemCode" becomes the column
                ' [ItemCode] while "@ItemCode" stays as the placeholder. The column name is placed
                ' between brackets as given, so it must match a real column, or the server rejects
                ' the query and the error arrives wrapped.
                asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            ' Join is the Visual Basic string function. Clauses appear in parameter order, and all
            ' of them must hold for a row to match.
            If asVals.Count > 0 Then strSQL &= " WHERE " & Join(asVals.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are attached to the command, so each
                ' placeholder built above has a matching value supplied by the same object.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtEXI_QuoteDetails
                        sdaAdapter.Fill(dtTable)
                        ' Only the first filled row is kept; further matches are read from the
                        ' server but discarded, and their order is whatever the server returns
                        ' because no ORDER BY is sent.
                        If dtTable.Rows.Count > 0 Then
                            ' The cast requires that the typed table produce clsDrEXI_QuoteDetails
                            ' rows when the adapter fills it.
                            drReturn = CType(dtTable.Rows(0), clsDrEXI_QuoteDetails)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            ' This handler must stay ahead of the general Exception handler; otherwise the abort
            ' would be caught there and turned into an ApplicationException.
            Throw
        Catch ex As Exception
            ' The original message is appended to the text and the original exception is passed as
            ' the inner exception, so the SqlException details and stack survive the wrapping.
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataRow: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        ' Stays Nothing when zero rows matched, so callers must test for Nothing before using the
        ' result.
        Return drReturn
    End Function

    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrEXI_QuoteDetails
        Dim drReturn As clsDrEXI_QuoteDetails = Nothing
        Try
            Dim strSQL As String
            Dim asVals As New List(Of String)
            Dim spParam As SqlClient.SqlParameter

            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A Guid, number, date or DBNull value therefore falls to "=", and
                ' under standard NULL comparison "= NULL" matches no row.
                If TypeOf spParam.Value Is String Then
                    asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' Clauses of both kinds are joined with AND in parameter order, for example
            ' "[ItemCode] LIKE @ItemCode AND [QuoteRecordID] = @QuoteRecordID".
            If asVals.Count > 0 Then strSQL &= " WHERE " & Join(asVals.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtEXI_QuoteDetails
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' As in GetDataRow, only the first match is returned, and without
                            ' ORDER BY which row comes first is not fixed.
                            drReturn = CType(dtTable.Rows(0), clsDrEXI_QuoteDetails)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataRow: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return drReturn
    End Function

    ''' <summary>
    ''' Looks up one row by its RecordID. The WHERE clause is fixed, so no name checking is needed,
    ''' and the result is Nothing when no row has that key.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidRecordID As System.Guid) As clsDrEXI_QuoteDetails
        Dim drReturn As clsDrEXI_QuoteDetails = Nothing
        Try
            Dim strSQL As String
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Guid value, so the placeholder
                ' receives a uniqueidentifier.
                scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtEXI_QuoteDetails
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            drReturn = CType(dtTable.Rows(0), clsDrEXI_QuoteDetails)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataRow: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return drReturn
    End Function

    ''' <summary>
    ''' Returns every row of the table, unfiltered and in server order. An empty table yields an
    ''' empty clsDtEXI_QuoteDetails, never Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtEXI_QuoteDetails
        Dim dtReturn As clsDtEXI_QuoteDetails
        Try
            Dim strSQL As String
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' dtReturn is assigned only inside the Try. Every failure path leaves through
                    ' a Throw in a Catch, so the Return below never runs with it unassigned.
                    dtReturn = New clsDtEXI_QuoteDetails
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ''' <summary>
    ''' Same as the unfiltered GetDataTable, but sorted. strOrderBy is joined into the SQL as text
    ''' rather than passed as a parameter, so it must be a complete ORDER BY list such as
    ''' "[DateEntered] DESC, [ItemCode]". An empty string leaves a bare "ORDER BY", which the server
    ''' rejects as a syntax error.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtEXI_QuoteDetails
        Dim dtReturn As clsDtEXI_QuoteDetails
        Try
            Dim strSQL As String
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDtEXI_QuoteDetails
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ''' <summary>
    ''' Returns all rows matching every parameter by equality, using the same name-to-column rule as
    ''' GetDataRow. With no parameters the whole table comes back, and with no match the table is
    ''' empty rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtEXI_QuoteDetails
        Dim dtReturn As clsDtEXI_QuoteDetails
        Try
            Dim strSQL As String
            Dim spParam As SqlClient.SqlParameter
            Dim asVals As New List(Of String)

            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            ' Without parameters the list stays empty and no WHERE is emitted, so the query reads
            ' the entire table.
            If asVals.Count > 0 Then strSQL &= " WHERE " & Join(asVals.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDtEXI_QuoteDetails
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtEXI_QuoteDetails
        Dim dtReturn As clsDtEXI_QuoteDetails
        Try
            Dim strSQL As String
            Dim spParam As SqlClient.SqlParameter
            Dim asVals As New List(Of String)

            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            If asVals.Count > 0 Then strSQL &= " WHERE " & Join(asVals.ToArray, " AND ")

            ' The sort text is appended after the WHERE clause has been built, because SQL
            ' requires WHERE before ORDER BY. Doing it earlier would put the filter after the sort
            ' and fail to parse.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDtEXI_QuoteDetails
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtEXI_QuoteDetails

        Dim dtReturn As clsDtEXI_QuoteDetails
        Try
            Dim strSQL As String
            Dim asVals As New List(Of String)
            Dim spParam As SqlClient.SqlParameter

            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The test is made per parameter, so one call can mix pattern matching on text
                ' columns with exact matching on key columns.
                If TypeOf spParam.Value Is String Then
                    asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If asVals.Count > 0 Then strSQL &= " WHERE " & Join(asVals.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDtEXI_QuoteDetails
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtEXI_QuoteDetails

        Dim dtReturn As clsDtEXI_QuoteDetails
        Try
            Dim strSQL As String
            Dim asVals As New List(Of String)
            Dim spParam As SqlClient.SqlParameter

            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If asVals.Count > 0 Then strSQL &= " WHERE " & Join(asVals.ToArray, " AND ")

            ' Appended after the filter for the same clause-order reason as in GetDataTableSort;
            ' strOrderBy must not be empty.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDtEXI_QuoteDetails
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ''' <summary>
    ''' Returns a table holding the rows whose RecordID equals the given Guid, so callers get table
    ''' semantics instead of a single row or Nothing. When nothing matches, the table is empty.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidRecordID As System.Guid) As clsDtEXI_QuoteDetails
        Dim dtReturn As clsDtEXI_QuoteDetails
        Try
            Dim strSQL As String
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDtEXI_QuoteDetails
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidRecordID As System.Guid) As clsDtEXI_QuoteDetails
        Dim dtReturn As clsDtEXI_QuoteDetails
        Try
            Dim strSQL As String
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDtEXI_QuoteDetails
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ''' <summary>
    ''' Fills a typed dataset with every row of the table, unfiltered and unordered.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsEXI_QuoteDetails
        Dim dsReturn As clsDsEXI_QuoteDetails
        Try
            Dim strSQL As String
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsReturn = New clsDsEXI_QuoteDetails
                    ' Naming the source table makes the adapter load the rows into the dataset
                    ' table called "EXI_QuoteDetails". If the dataset has no table by that name,
                    ' Fill creates one instead.
                    sdaAdapter.Fill(dsReturn, "EXI_QuoteDetails")
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dsReturn
    End Function

    ''' <summary>
    ''' Same as GetDataSet, but with strOrderBy appended as SQL text after "ORDER BY"; the same rule
    ''' applies that it must be a valid, non-empty sort list.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsEXI_QuoteDetails
        Dim dsReturn As clsDsEXI_QuoteDetails
        Try
            Dim strSQL As String
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsReturn = New clsDsEXI_QuoteDetails
                    ' Rows are added in the order the server returns them, so the sort is visible
                    ' in the dataset table's row order.
                    sdaAdapter.Fill(dsReturn, "EXI_QuoteDetails")
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dsReturn
    End Function

    ''' <summary>
    ''' Returns a dataset whose EXI_QuoteDetails table holds the rows matching every parameter by
    ''' equality. The names are checked and turned into columns exactly as in GetDataTable.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsEXI_QuoteDetails
        Dim dsReturn As clsDsEXI_QuoteDetails
        Try
            Dim strSQL As String
            Dim spParam As SqlClient.SqlParameter
            Dim asVals As New List(Of String)

            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            ' An empty parameter list leaves the query unfiltered, so the dataset receives the
            ' whole table.
            If asVals.Count > 0 Then strSQL &= " WHERE " & Join(asVals.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsReturn = New clsDsEXI_QuoteDetails
                    sdaAdapter.Fill(dsReturn, "EXI_QuoteDetails")
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dsReturn
    End Function

    ''' <summary>
    ''' The dataset counterpart of the sorted, equality-filtered GetDataTableSort. The WHERE clause
    ''' is built first and ORDER BY is appended after it, then the rows go into the
    ''' "EXI_QuoteDetails" table of a new clsDsEXI_QuoteDetails.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsEXI_QuoteDetails
        Dim dsReturn As clsDsEXI_QuoteDetails
        Try
            Dim strSQL As String
            Dim spParam As SqlClient.SqlParameter
            Dim asVals As New List(Of String)

            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], " & _
                "[Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                asVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            If asVals.Count > 0 Then strSQL &= " WHERE " & Join(asVals.ToArray, " AND ")

            ' This must come after the WHERE clause; an empty strOrderBy produces invalid SQL,
            ' which reaches the caller wrapped by the handler below.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsReturn = New clsDsEXI_QuoteDetails
                    sdaAdapter.Fill(dsReturn, "EXI_QuoteDetails")
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException ' allow Thread.Abort()
            Throw
        Catch ex As Exception
            ' Wrapped like the other methods, with the original exception kept as the inner
            ' exception.
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data " & _
                "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
        Return dsReturn
    End Function

End Class
