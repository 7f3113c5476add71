' Reads rows from the EXI_Quotes table into typed result objects. The DataTable-style methods fill
' a new clsDtEXI_Quotes, and the DataSet-style methods fill a table named "EXI_Quotes" inside a
' new clsDsEXI_Quotes. Each method builds one SELECT of the same thirteen columns. The SELECT can
' be narrowed by a WHERE built from caller SqlParameters or from a single RecordID, and can be
' followed by a caller-supplied ORDER BY. Each call then opens its own connection from the shared
' g_strConnectionString, fills the result and disposes everything, so no state survives between
' calls. Failures other than a thread abort reach callers as an ApplicationException wrapping the
' original error.
Option Strict On
Option Explicit On 

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbEXI_Quotes

#Region "Retrieve Records"
    ''' <summary>
    ''' Gets records from the database and returns them in a DataTable.
    ''' </summary>
    ''' <returns>Returns a DataTable of records.</returns>
    Friend Shared Function GetDataTable() As clsDtEXI_Quotes
        ' Returns every row of the table with no filter and no ORDER BY, so row order is whatever
        ' the server happens to produce.
        Dim strSQL As String

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"

            ' A fresh connection is made per call. The nested Using blocks dispose the adapter,
            ' command and connection in reverse order, even when Open or Fill throws.
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        ' The result is assigned to the function name before Fill so the rows land
                        ' in the object that is returned. If Fill throws, the wrapped exception
                        ' replaces any return value.
                        GetDataTable = New clsDtEXI_Quotes
                        ' The connection is already open, so Fill leaves it open rather than
                        ' opening and closing it itself. Closing it is left to the lines below.
                        sqlAdapter.Fill(GetDataTable)
                    End Using
                End Using
                ' Reached only on success. On an exception the enclosing Using still disposes, and
                ' so closes, the connection.
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort keeps its own type instead of being caught and
            ' wrapped by the general handler below.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException and its message is appended, so a
            ' caller that logs only Message still sees the cause.
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets sorted records from the database and returns them in a DataTable.
    ''' </summary>
    ''' <param name="strOrderBy">Field list for sorting.</param>
    ''' <returns>Returns a sorted DataTable of records.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtEXI_Quotes
        Dim strSQL As String

        Try
            ' strOrderBy is appended verbatim after ORDER BY, so it must already be a valid SQL
            ' sort list such as "[DateEntered] DESC, [WorkOrderNo]". An empty or malformed string
            ' makes the server reject the statement, and that surfaces as an ApplicationException.
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTableSort = New clsDtEXI_Quotes
                        ' Fill adds rows in the order the server returns them, so the table's row
                        ' order follows the requested sort.
                        sqlAdapter.Fill(GetDataTableSort)
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets records from the database and returns them in a DataTable.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to search for.</param>
    ''' <returns>Returns a DataTable of records.</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_Quotes
        Dim strSQL As String
        ' Holds one predicate per supplied parameter. They are later joined with AND, so a row
        ' must satisfy every condition to be returned.
        Dim listWheres As New List(Of String)

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            ' Parameter names double as column names. A parameter named "@BranchID" produces the
            ' predicate "[BranchID] = @BranchID", tying the column to the value bound under that
            ' same name.
            For Each sp As SqlParameter In aspParams
                ' Checked before any SQL runs, so a name like "BranchID" without the prefix fails
                ' at once. Names with the prefix but naming no real column fail only when the
                ' server executes the query.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Trim removes '@' characters from both ends of the name before it is bracketed as
                ' a column, e.g. "@AccountID" becomes "[AccountID]".
                listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' With no parameters the list stays empty and no WHERE is added, so the call returns
            ' the whole table, like the parameterless overload. Two parameters give "WHERE
            ' [BranchID] = @BranchID AND [Synced] = @Synced".
            If listWheres.Count > 0 Then strSQL &= " WHERE " & Join(listWheres.ToArray(), " AND ")

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The same objects that named the columns now supply the values, so
                    ' placeholder text and bound value always match. SqlParameterCollection
                    ' refuses a parameter already held by another command's collection, so each
                    ' call needs parameter instances not yet added elsewhere.
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTable = New clsDtEXI_Quotes
                        sqlAdapter.Fill(GetDataTable)
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            ' Rethrown as-is so the abort is not turned into an ApplicationException.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets sorted records from the database and returns them in a DataTable.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to search for.</param>
    ''' <param name="strOrderBy">Field list for sorting.</param>
    ''' <returns>Returns a sorted DataTable of records.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_Quotes
        Dim strSQL As String
        Dim listWheres As New List(Of String)

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            ' Builds the filter exactly as the unsorted parameter overload does. Only the trailing
            ' ORDER BY differs.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' The WHERE must be appended before ORDER BY because SQL requires that clause order.
            If listWheres.Count > 0 Then strSQL &= " WHERE " & Join(listWheres.ToArray(), " AND ")
            ' Traced: with @Synced = False and strOrderBy "[DateEntered]", the statement ends
            ' "FROM [EXI_Quotes] WHERE [Synced] = @Synced ORDER BY [DateEntered]". With no
            ' parameters it ends "FROM [EXI_Quotes] ORDER BY [DateEntered]".
            strSQL &= " ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Parameters are bound after the command text is final. Their names must match
                    ' the placeholders written into the WHERE above.
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTableSort = New clsDtEXI_Quotes
                        sqlAdapter.Fill(GetDataTableSort)
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets records from the database and returns them in a DataTable.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to search for.</param>
    ''' <returns>Returns a DataTable of records.</returns>
    ''' <remarks>Selects records where non-String fields equals, String fields are LIKE'd.</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_Quotes
        Dim strSQL As String
        Dim listWheres As New List(Of String)

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            ' Each parameter is validated and turned into a predicate, but the comparison operator
            ' depends on its value.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' The operator is picked from the runtime type of Value. A String gets LIKE, and
                ' anything else gets =, including Nothing or DBNull.Value, which are not Strings.
                If TypeOf sp.Value Is String Then
                    ' No wildcard is added here, so the caller's pattern is used as given. "AB%"
                    ' on @SupplierCode matches codes beginning with AB, while "AB" with no
                    ' wildcard behaves like equality.
                    listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    ' Non-string values such as a Guid, Boolean or date keep exact matching even
                    ' in this LIKE variant.
                    listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            ' Mixed predicates are still ANDed: @Location = "North%" and @BranchID = a Guid gives
            ' "WHERE [Location] LIKE @Location AND [BranchID] = @BranchID".
            If listWheres.Count > 0 Then strSQL &= " WHERE " & Join(listWheres.ToArray(), " AND ")

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Values are sent as parameters, so LIKE patterns are matched by the server
                    ' against the bound string rather than pasted into the SQL text.
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTableLike = New clsDtEXI_Quotes
                        sqlAdapter.Fill(GetDataTableLike)
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets sorted records from the database and returns them in a DataTable.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to search for.</param>
    ''' <param name="strOrderBy">Field list for sorting.</param>
    ''' <returns>Returns a sorted DataTable of records.</returns>
    ''' <remarks>Selects records where non-String fields equals, String fields are LIKE'd.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_Quotes
        Dim strSQL As String
        Dim listWheres As New List(Of String)

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' The same per-value choice as the unsorted LIKE overload: String values get LIKE,
                ' all other values get =.
                If TypeOf sp.Value Is String Then
                    listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            ' An empty parameter list leaves no WHERE, so the call degrades to a plain sorted read
            ' of the whole table.
            If listWheres.Count > 0 Then strSQL &= " WHERE " & Join(listWheres.ToArray(), " AND ")
            ' The sort list is appended after the WHERE, so a pattern search can come back
            ' ordered, e.g. "... WHERE [SupplierCode] LIKE @SupplierCode ORDER BY [DateEntered]
            ' DESC".
            strSQL &= " ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTableLikeSort = New clsDtEXI_Quotes
                        sqlAdapter.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a record from the database and returns it in a DataTable.
    ''' </summary>
    ''' <param name="guidRecordID">System.Guid RecordID for table.</param>
    ''' <returns>Returns a DataTable containing a record.</returns>
    Friend Shared Function GetDataTable(ByVal guidRecordID As Guid) As clsDtEXI_Quotes
        Dim strSQL As String

        Try
            ' The filter is fixed to RecordID with a named placeholder. No caller text enters the
            ' WHERE clause.
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' AddWithValue infers the SQL type from the Guid, so the parameter is sent as
                    ' a uniqueidentifier. A RecordID with no matching row yields an empty table
                    ' rather than an error.
                    sqlCommand.Parameters.AddWithValue("@RecordID", guidRecordID)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTable = New clsDtEXI_Quotes
                        ' The table comes back with the same thirteen columns whether or not a row
                        ' matched.
                        sqlAdapter.Fill(GetDataTable)
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a record from the database and returns it in a DataTable.
    ''' </summary>
    ''' <param name="guidRecordID">System.Guid RecordID for table.</param>
    ''' <param name="strOrderBy">Field list for sorting.</param>
    ''' <returns>Returns a DataTable containing a record.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidRecordID As Guid) As clsDtEXI_Quotes
        Dim strSQL As String

        Try
            ' The ORDER BY follows the RecordID filter, so it only orders among rows that share
            ' that RecordID.
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Bound exactly as in the unsorted RecordID overload. Only the appended sort
                    ' list differs.
                    sqlCommand.Parameters.AddWithValue("@RecordID", guidRecordID)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTableSort = New clsDtEXI_Quotes
                        sqlAdapter.Fill(GetDataTableSort)
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets records from the database and returns them in a DataSet.
    ''' </summary>
    ''' <returns>Returns a DataSet of records.</returns>
    Friend Shared Function GetDataSet() As clsDsEXI_Quotes
        Dim strSQL As String

        Try
            ' Same unfiltered query as the DataTable version. Only the container that receives the
            ' rows changes.
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSet = New clsDsEXI_Quotes
                        ' Passing "EXI_Quotes" makes Fill load the DataSet table of that name,
                        ' creating it if the set has none, so callers read results through that
                        ' table name.
                        sqlAdapter.Fill(GetDataSet, "EXI_Quotes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The original error is kept as InnerException, with its message appended to the
            ' DataSet-specific text.
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets sorted records from the database and returns them in a DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">Field list for sorting.</param>
    ''' <returns>Returns a sorted DataSet of records.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsEXI_Quotes
        Dim strSQL As String

        Try
            ' strOrderBy goes into the SQL text unchanged, as in the DataTable sort overloads, so
            ' it must be a valid column list.
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSetSort = New clsDsEXI_Quotes
                        ' Rows go into the "EXI_Quotes" table of the new DataSet in the server's
                        ' sorted order.
                        sqlAdapter.Fill(GetDataSetSort, "EXI_Quotes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets records from the database and returns them in a DataSet.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to search for.</param>
    ''' <returns>Returns a DataSet of records.</returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
        Dim strSQL As String
        Dim listWheres As New List(Of String)

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            ' Each parameter becomes an exact "[Column] = @Column" predicate, with the column name
            ' taken from the parameter name.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' No parameters means no WHERE and a full-table read.
            If listWheres.Count > 0 Then strSQL &= " WHERE " & Join(listWheres.ToArray(), " AND ")

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The bound values come from the same parameter objects whose names built the
                    ' WHERE clause.
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSet = New clsDsEXI_Quotes
                        ' Fills the table named "EXI_Quotes" inside the returned DataSet, just
                        ' like the unfiltered DataSet read.
                        sqlAdapter.Fill(GetDataSet, "EXI_Quotes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets sorted records from the database and returns them in a DataSet.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to search for.</param>
    ''' <param name="strOrderBy">Field list for sorting.</param>
    ''' <returns>Returns a sorted DataSet of records.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
        Dim strSQL As String
        Dim listWheres As New List(Of String)

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            For Each sp As SqlParameter In aspParams
                ' Rejects a name without the '@' prefix before any connection is opened.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' Predicates are ANDed, so adding a parameter can only narrow the result.
            If listWheres.Count > 0 Then strSQL &= " WHERE " & Join(listWheres.ToArray(), " AND ")
            ' ORDER BY is appended after the optional WHERE, whether or not any parameters were
            ' given.
            strSQL &= " ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Parameter objects are attached to this command only after the SQL text is
                    ' complete.
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSetSort = New clsDsEXI_Quotes
                        sqlAdapter.Fill(GetDataSetSort, "EXI_Quotes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets records from the database and returns them in a DataSet.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to search for.</param>
    ''' <returns>Returns a DataSet of records.</returns>
    ''' <remarks>Selects records where non-String fields equals, String fields are LIKE'd.</remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
        Dim strSQL As String
        Dim listWheres As New List(Of String)

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' A String value selects LIKE, and any other value, including a null one, selects
                ' =.
                If TypeOf sp.Value Is String Then
                    ' The caller supplies any % or _ wildcards. A string without them matches only
                    ' that exact text.
                    listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            ' Joined with AND, so every string pattern and every exact value must match the same
            ' row.
            If listWheres.Count > 0 Then strSQL &= " WHERE " & Join(listWheres.ToArray(), " AND ")

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSetLike = New clsDsEXI_Quotes
                        ' Results land in the DataSet table "EXI_Quotes", as in the other DataSet
                        ' methods.
                        sqlAdapter.Fill(GetDataSetLike, "EXI_Quotes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets sorted records from the database and returns them in a DataSet.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to search for.</param>
    ''' <param name="strOrderBy">Field list for sorting.</param>
    ''' <returns>Returns a sorted DataSet of records.</returns>
    ''' <remarks>Selects records where non-String fields equals, String fields are LIKE'd.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
        Dim strSQL As String
        Dim listWheres As New List(Of String)

        Try
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            For Each sp As SqlParameter In aspParams
                ' Validation runs per parameter, so the first badly named parameter stops the
                ' whole call before the database is contacted.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Picks LIKE or = from the runtime type of each value, as in the other LIKE
                ' overloads.
                If TypeOf sp.Value Is String Then
                    listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    listWheres.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            ' WHERE is added only when at least one predicate exists, keeping the statement valid
            ' when no parameters are passed.
            If listWheres.Count > 0 Then strSQL &= " WHERE " & Join(listWheres.ToArray(), " AND ")
            ' The caller's sort list follows the filter, so the final text is SELECT ... FROM ...
            ' [WHERE ...] ORDER BY list.
            strSQL &= " ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSetLikeSort = New clsDsEXI_Quotes
                        ' The sorted rows fill the "EXI_Quotes" table of the new DataSet.
                        sqlAdapter.Fill(GetDataSetLikeSort, "EXI_Quotes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a record from the database and returns it in a DataSet.
    ''' </summary>
    ''' <param name="guidRecordID">System.Guid RecordID for table.</param>
    ''' <returns>Returns a DataSet containing a record.</returns>
    Friend Shared Function GetDataSet(ByVal guidRecordID As Guid) As clsDsEXI_Quotes
        Dim strSQL As String

        Try
            ' Single-key lookup by RecordID, with the value bound under the fixed name @RecordID.
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The Guid is bound as a uniqueidentifier. No match leaves the "EXI_Quotes"
                    ' table present but empty.
                    sqlCommand.Parameters.AddWithValue("@RecordID", guidRecordID)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSet = New clsDsEXI_Quotes
                        ' Fill still creates the named table when no row matches, so callers can
                        ' address "EXI_Quotes" without checking for its existence.
                        sqlAdapter.Fill(GetDataSet, "EXI_Quotes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wraps any failure, such as a bad connection string or an unreachable server, in an
            ' ApplicationException that keeps the original as InnerException.
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try

    End Function

#End Region

End Class
