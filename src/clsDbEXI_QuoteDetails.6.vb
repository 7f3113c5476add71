Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbEXI_QuoteDetails

    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataTableLike
    '    PURPOSE.....: Retrieve data from the table EXI_QuoteDetails using a LIKE construct for string fields
    '                  and return a datatable.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_QuoteDetails
        ' Builds the WHERE clause from the parameters themselves. Each parameter name, with '@'
        ' trimmed, is used as the column name, and the conditions are joined with AND. With no
        ' parameters, every row of the table comes back.
        Try
            ' Declaration
            Dim strSQL As String
            ' Stays empty when no parameters are passed, so the statement then runs without a
            ' WHERE clause.
            Dim strWhere As New List(Of String) ' Only used if more the aspParams has a length
            ' Preparing the sql
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Adding the Column names to the SQL statement
            ' If the column is a string variable use a LIKE instead of an equal => concat "strColumnName LIKE @ParamName" instead of "Column = @ParamName"
            For Each spParam As SqlParameter In aspParams
                ' The leading '@' is required because the name serves twice: as the placeholder in
                ' the SQL text and, trimmed, as the column name. Example: "@ItemCode" with a
                ' string value gives [ItemCode] LIKE @ItemCode.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only String values get LIKE, so the caller controls matching with %, _ and []
                ' inside the value, e.g. "AB%" for every value starting with AB. Guid, date,
                ' number and DBNull values get "=". Under default ANSI_NULLS, "= NULL" is never
                ' true, so a DBNull value matches no row.
                If TypeOf spParam.Value Is String Then strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName) Else strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' adding sql where condition
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Assigning parameters to the sqlcommand
                cmd.Parameters.AddRange(aspParams)
                ' Executing data retrieval
                Using adp As New SqlDataAdapter(cmd)
                    ' A new typed table is made on every call, so a query that matches nothing
                    ' returns an empty table rather than Nothing. The parameters were added to
                    ' this command's collection just above and remain attached to it. A
                    ' SqlParameter can belong to only one collection, so the same objects cannot
                    ' be passed to a second call.
                    GetDataTableLike = New clsDtEXI_QuoteDetails
                    ' Fill opens the connection itself if it is closed and leaves it in the state
                    ' it found it. If the connection has a pending transaction, stTransaction must
                    ' be that transaction or the command throws. Nothing is accepted when there is
                    ' none.
                    adp.Fill(GetDataTableLike)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' The abort is rethrown as it is, so it does not end up hidden inside the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' Every other failure reaches the caller as an ApplicationException, with the original
            ' kept as InnerException and its message appended. This includes server errors from a
            ' parameter name that is not a column of EXI_QuoteDetails.
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataTableLikeSort
    '    PURPOSE.....: Retrieve data from the table EXI_QuoteDetails, using a LIKE construct for string fields, and returns a datatable, sorted as requested.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_QuoteDetails
        ' Same filter building as GetDataTableLike, with an ORDER BY added after the WHERE clause.
        ' strOrderBy must be a valid ORDER BY list such as "[DateEntered] DESC" and is inserted as
        ' written. An empty string leaves a bare ORDER BY, which the server rejects, and the error
        ' comes back wrapped.
        Try
            ' Declaration
            Dim strSQL As String
            ' Stays empty when no parameters are passed; the ORDER BY is still added.
            Dim strWhere As New List(Of String) ' Only used if more the aspParams has a length
            ' Preparing the sql
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Adding the Column names to the SQL statement
            ' If the column is a string variable use a LIKE instead of an equal => concat "strColumnName LIKE @ParamName" instead of "Column = @ParamName"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values get LIKE and all others get "=", as in GetDataTableLike.
                If TypeOf spParam.Value Is String Then strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName) Else strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' adding sql where condition
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' Add the order by clause
            strSQL &= " ORDER BY " & strOrderBy
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Assigning parameters to the sqlcommand
                cmd.Parameters.AddRange(aspParams)
                ' Executing data retrieval
                Using adp As New SqlDataAdapter(cmd)
                    ' Rows arrive in the requested order only as far as strOrderBy decides it;
                    ' ties keep whatever order the server returns.
                    GetDataTableLikeSort = New clsDtEXI_QuoteDetails
                    adp.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataTable
    '    PURPOSE.....: Retrieve data from the table EXI_QuoteDetails and return a datatable.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid) As clsDtEXI_QuoteDetails
        ' Looks up a single RecordID. When no row has that id, the table comes back empty.
        Try
            ' Preparing the sql
            Dim strSQL As String = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the parameter type from the Guid, so no size or type needs
                ' to be set here.
                cmd.Parameters.AddWithValue("@RecordID", guidRecordID) ' Primary Key
                Using adp As New SqlDataAdapter(cmd)
                    GetDataTable = New clsDtEXI_QuoteDetails
                    adp.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataTableSort
    '    PURPOSE.....: Retrieve data from the table EXI_QuoteDetails, sorted as requested, and returns a datatable.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid) As clsDtEXI_QuoteDetails
        ' Same lookup as GetDataTable, with strOrderBy appended as written. The same rule applies:
        ' it must be a valid ORDER BY list and not empty.
        Try
            ' Preparing the sql
            Dim strSQL As String = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID ORDER BY " & strOrderBy
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.Parameters.AddWithValue("@RecordID", guidRecordID) ' Primary Key
                Using adp As New SqlDataAdapter(cmd)
                    GetDataTableSort = New clsDtEXI_QuoteDetails
                    adp.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataSet
    '    PURPOSE.....: Retrieve table data into a data set.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsEXI_QuoteDetails
        ' No filter at all, so the whole table is read into memory.
        Try
            ' Preparing the sql
            Dim strSQL As String = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                Using adp As New SqlDataAdapter(cmd)
                    GetDataSet = New clsDsEXI_QuoteDetails
                    ' Fill puts the rows into the data set's table named EXI_QuoteDetails. Under a
                    ' different name, Fill would create a separate untyped table instead.
                    adp.Fill(GetDataSet, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataSetSort
    '    PURPOSE.....: Retrieve table data, sorted as requested, into a data set.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsEXI_QuoteDetails
        ' Whole table, sorted by strOrderBy. An empty strOrderBy gives a bare ORDER BY, which the
        ' server rejects.
        Try
            ' Preparing the sql
            Dim strSQL As String = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] ORDER BY " & strOrderBy
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                Using adp As New SqlDataAdapter(cmd)
                    GetDataSetSort = New clsDsEXI_QuoteDetails
                    ' Same table-name mapping as GetDataSet.
                    adp.Fill(GetDataSetSort, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataSet
    '    PURPOSE.....: Retrieve table data into a data set.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        ' Exact-match variant. Every parameter becomes "=", including strings, so %, _ and [] in a
        ' value are compared literally rather than as wildcards.
        Try
            ' Declaration
            Dim strSQL As String
            ' Stays empty when no parameters are passed, so all rows are returned.
            Dim strWhere As New List(Of String) ' Only used if more the aspParams has a length
            ' Preparing the sql
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Adding the Column names to the SQL statement
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' "@QuoteRecordID" gives [QuoteRecordID] = @QuoteRecordID. The name must match a
                ' column, or the server error comes back wrapped.
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' adding sql where condition
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Assigning parameters to the sqlcommand
                cmd.Parameters.AddRange(aspParams)
                ' Executing data retrieval
                Using adp As New SqlDataAdapter(cmd)
                    GetDataSet = New clsDsEXI_QuoteDetails
                    ' The table name here must stay in step with the typed data set's table name.
                    adp.Fill(GetDataSet, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataSetSort
    '    PURPOSE.....: Retrieve table data, sorted as requested, into a data set.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        ' Exact-match filter as in GetDataSet, followed by the ORDER BY. strOrderBy follows the
        ' same rules as in GetDataSetSort.
        Try
            ' Declaration
            Dim strSQL As String
            Dim strWhere As New List(Of String) ' Only used if more the aspParams has a length
            ' Preparing the sql
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Adding the Column names to the SQL statement
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Strings are compared with "=" here, never LIKE.
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' adding sql where condition
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' Add the order by clause
            strSQL &= " ORDER BY " & strOrderBy
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Assigning parameters to the sqlcommand
                cmd.Parameters.AddRange(aspParams)
                ' Executing data retrieval
                Using adp As New SqlDataAdapter(cmd)
                    GetDataSetSort = New clsDsEXI_QuoteDetails
                    ' Same table-name mapping as the other data set readers.
                    adp.Fill(GetDataSetSort, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataSetLike
    '    PURPOSE.....: Retrieve table data into a data set using a LIKE construct for string fields
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        ' Data set form of GetDataTableLike, with the same parameter rules: a leading '@', names
        ' that match columns, and LIKE for strings only.
        Try
            ' Declaration
            Dim strSQL As String
            Dim strWhere As New List(Of String) ' Only used if more the aspParams has a length
            ' Preparing the sql
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Adding the Column names to the SQL statement
            ' If the column is a string variable use a LIKE instead of an equal => concat "strColumnName LIKE @ParamName" instead of "Column = @ParamName"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A string without wildcard characters still goes through LIKE.
                If TypeOf spParam.Value Is String Then strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName) Else strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' adding sql where condition
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Assigning parameters to the sqlcommand
                cmd.Parameters.AddRange(aspParams)
                ' Executing data retrieval
                Using adp As New SqlDataAdapter(cmd)
                    GetDataSetLike = New clsDsEXI_QuoteDetails
                    ' Same table-name mapping as the other data set readers.
                    adp.Fill(GetDataSetLike, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataSetLikeSort
    '    PURPOSE.....: Retrieve table data into a data set, using a LIKE construct for string fields, sorted as requested.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        ' Pattern filter plus sort, combining the rules of GetDataSetLike and GetDataSetSort.
        Try
            ' Declaration
            Dim strSQL As String
            Dim strWhere As New List(Of String) ' Only used if more the aspParams has a length
            ' Preparing the sql
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Adding the Column names to the SQL statement
            ' If the column is a string variable use a LIKE instead of an equal => concat "strColumnName LIKE @ParamName" instead of "Column = @ParamName"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values get LIKE and all others get "=".
                If TypeOf spParam.Value Is String Then strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName) Else strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' adding sql where condition
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' Add the order by clause
            strSQL &= " ORDER BY " & strOrderBy
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Assigning parameters to the sqlcommand
                cmd.Parameters.AddRange(aspParams)
                ' Executing data retrieval
                Using adp As New SqlDataAdapter(cmd)
                    GetDataSetLikeSort = New clsDsEXI_QuoteDetails
                    ' Sorted rows go into the same table, EXI_QuoteDetails.
                    adp.Fill(GetDataSetLikeSort, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetDataSet
    '    PURPOSE.....: Retrieve data from the table EXI_QuoteDetails into a data set.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid) As clsDsEXI_QuoteDetails
        ' Single RecordID lookup into a data set. The result is empty when the id is not found.
        Try
            ' Preparing the sql
            Dim strSQL As String = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The type is inferred from the Guid, as in GetDataTable.
                cmd.Parameters.AddWithValue("@RecordID", guidRecordID) ' Primary Key
                Using adp As New SqlDataAdapter(cmd)
                    GetDataSet = New clsDsEXI_QuoteDetails
                    adp.Fill(GetDataSet, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetRecord
    '    PURPOSE.....: Retrieve data from the table EXI_QuoteDetails into a data set.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid) As clsDsEXI_QuoteDetails
        ' Runs the same query as GetDataSet by RecordID and returns the same kind of data set.
        Try
            ' Preparing the sql
            Dim strSQL As String = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The type is inferred from the Guid.
                cmd.Parameters.AddWithValue("@RecordID", guidRecordID) ' Primary Key
                Using adp As New SqlDataAdapter(cmd)
                    GetRecord = New clsDsEXI_QuoteDetails
                    adp.Fill(GetRecord, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetRecord: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetRecord
    '    PURPOSE.....: Retrieve table data into a data set.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        ' Exact-match filter like GetDataSet with parameters. With no parameters it returns the
        ' whole table, not a single record.
        Try
            ' Declaration
            Dim strSQL As String
            Dim strWhere As New List(Of String) ' Only used if more the aspParams has a length
            ' Preparing the sql
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Adding the Column names to the SQL statement
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Strings are compared with "=", so wildcard characters are matched literally.
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' adding sql where condition
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Assigning parameters to the sqlcommand
                cmd.Parameters.AddRange(aspParams)
                ' Executing data retrieval
                Using adp As New SqlDataAdapter(cmd)
                    GetRecord = New clsDsEXI_QuoteDetails
                    adp.Fill(GetRecord, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetRecord: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: GetRecordLike
    '    PURPOSE.....: Retrieve table data using a LIKE construct for string fields
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        ' Pattern-match counterpart of GetRecord. Despite the name, it can return many rows.
        Try
            ' Declaration
            Dim strSQL As String
            Dim strWhere As New List(Of String) ' Only used if more the aspParams has a length
            ' Preparing the sql
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"
            ' Adding the Column names to the SQL statement
            ' If the column is a string variable use a LIKE instead of an equal => concat "strColumnName LIKE @ParamName" instead of "Column = @ParamName"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values get LIKE and all others get "=".
                If TypeOf spParam.Value Is String Then strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName) Else strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' adding sql where condition
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' Executing data retrieval
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Assigning parameters to the sqlcommand
                cmd.Parameters.AddRange(aspParams)
                ' Executing data retrieval
                Using adp As New SqlDataAdapter(cmd)
                    GetRecordLike = New clsDsEXI_QuoteDetails
                    adp.Fill(GetRecordLike, "EXI_QuoteDetails")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetRecord: Error retrieving data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: Delete
    '    PURPOSE.....: Delete data from the table EXI_QuoteDetails.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Delete(ByVal guidRecordID As Guid)
        ' Opens its own connection from g_strConnectionString and passes no transaction, so the
        ' delete commits on its own. It cannot be rolled back together with other work of the
        ' caller.
        Try
            ' Preparing the sql
            Dim strSQL As String = "DELETE FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"
            ' Using disposes the connection on the error path as well; the Close below only runs
            ' on success.
            Using cn As New SqlConnection(g_strConnectionString)
                ' open connection
                cn.Open()
                ' Executing deletion
                Using cmd As New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddWithValue("@RecordID", guidRecordID) ' Primary Key
                    ' When no row has this id, zero rows are affected and no error is raised.
                    cmd.ExecuteNonQuery()
                End Using
                ' close connection
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.Delete: Error deleting data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Sub
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: Delete
    '    PURPOSE.....: Delete data from the table EXI_QuoteDetails.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidRecordID As Guid)
        ' The caller's connection must already be open, because ExecuteNonQuery does not open it
        ' the way Fill does. No transaction is passed, so this overload throws if the connection
        ' has a pending transaction.
        Try
            ' Preparing the sql
            Dim strSQL As String = "DELETE FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"
            ' Executing deletion
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddWithValue("@RecordID", guidRecordID) ' Primary Key
                ' When the id is absent, zero rows are affected and no error is raised.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.Delete: Error deleting data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Sub
    ' ----------------------------------------------------------------------------------------------------------------
    '    FUNCTION....: Delete
    '    PURPOSE.....: Delete data from the table EXI_QuoteDetails.
    ' ----------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid)
        ' Runs inside the caller's transaction, so commit or rollback is the caller's job. The
        ' connection must be open and stTransaction must belong to it.
        Try
            ' Preparing the sql
            Dim strSQL As String = "DELETE FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"
            ' Executing deletion
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.Parameters.AddWithValue("@RecordID", guidRecordID) ' Primary Key
                ' The affected row count is discarded, so a missing id passes silently.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.Delete: Error deleting data from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Sub

End Class
