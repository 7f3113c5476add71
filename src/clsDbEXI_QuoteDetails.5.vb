' Reads rows of the EXI_QuoteDetails table from SQL Server and returns them as a typed dataset, a
' typed table or a single typed row. Every method selects the same nine columns. Some methods then
' add a WHERE clause, either from one Guid bound to @RecordID or from caller-supplied
' SqlParameters whose names, without the '@', become column names. The Sort variants append an
' ORDER BY that must first pass ValidateOrderBy. The overloads that take a SqlTransaction run
' their command inside the caller's transaction. Any failure other than a thread abort reaches the
' caller as an ApplicationException that carries a method label and the original exception as
' InnerException.
Option Explicit On
Option Strict On

Imports System.Text.RegularExpressions
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbEXI_QuoteDetails

    #Region " Table-Level Queries "

    ''' <summary>
    ''' Checks that a sort expression names only columns of the table
    ''' </summary>
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        Dim strTerm As String

        ' Split breaks the expression at commas, so each term is checked separately; "Quantity
        ' DESC, [ItemCode]" gives the two terms "Quantity DESC" and " [ItemCode]".
        For Each strTerm In Split(strOrderBy, ",")
            ' A term passes only if it holds exactly one of the nine selected column names, with
            ' optional square brackets, an optional ASC or DESC and surrounding whitespace. Case
            ' is ignored, so "quantity desc" passes, but "Quantity DESC, Price" fails on its
            ' second term.
            If Not Regex.IsMatch(strTerm, "^\s*\[?(RecordID|QuoteRecordID|ServiceCode|ProductID|ItemCode|Description|Quantity|DateEntered|TransLID)\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
                ' An empty expression splits into a single empty term, which fails the pattern, so
                ' every Sort method needs a non-empty sort expression. The whole original string
                ' is put in the message, not just the failing term.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next

        ' The input comes back unchanged, with its own case and spacing, and callers splice it
        ' verbatim after ORDER BY.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' GetDataSetLike
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        ' The parameter-name check and the query run inside this Try, so even the '@'
        ' ApplicationException below reaches the caller wrapped inside another
        ' ApplicationException.
        Try

            ' Holds one predicate per parameter, in the order the parameters were passed.
            Dim asLikeVals As New List(Of String)
            Dim strSQL As String
            Dim spParam As SqlParameter

            ' Build the SQL string
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            ' With no parameters the loop does nothing, no WHERE is added and every row of the
            ' table is returned.
            For Each spParam In aspParams
                ' The name has to start with '@' because it serves both as the SQL placeholder
                ' and, once stripped, as the column name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' A string value produces a LIKE test, so any wildcards must be in the value
                    ' itself. For example @ItemCode = "AB%" gives "[ItemCode] LIKE @ItemCode".
                    ' Values of other types, such as a Guid or a number, get "=".
                    If TypeOf (spParam.Value) Is String Then
                        ' Trim removes '@' from both ends of the name, so "@Description" becomes
                        ' the column "[Description]".
                        asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                            " LIKE " & spParam.ParameterName)
                    Else
                        asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                            " = " & spParam.ParameterName)
                    End If
                End If
            Next
            ' The predicates are joined with AND, so a row must satisfy every parameter to be
            ' returned.
            If Not asLikeVals.Count = 0 Then strSQL &= " WHERE " & Join(asLikeVals.ToArray, " AND ")

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)

                ' The parameter objects are attached to this command. A SqlParameter can belong to
                ' only one command's collection at a time, so callers should pass new parameter
                ' objects on each call.
                cmdToExecute.Parameters.AddRange(aspParams)

                ' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
                ' afterwards. A connection that is already open is left open.
                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetDataSetLike = New clsDsEXI_QuoteDetails
                    ' Naming the source table "EXI_QuoteDetails" lets Fill load the rows into the
                    ' typed dataset's table of that name.
                    daAdapter.Fill(GetDataSetLike, "EXI_QuoteDetails")
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so callers see the abort itself rather than a
            ' wrapped ApplicationException.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataSetLikeSort
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        ' Same as GetDataSetLike, except that a validated ORDER BY is added. A rejected sort
        ' expression is also wrapped by the Catch below.
        Try

            Dim asLikeVals As New List(Of String)
            Dim strSQL As String
            Dim spParam As SqlParameter

            ' Build the SQL string
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            ' Each parameter becomes one predicate, and string values get LIKE, exactly as in
            ' GetDataSetLike.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf (spParam.Value) Is String Then
                        asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                            " LIKE " & spParam.ParameterName)
                    Else
                        asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                            " = " & spParam.ParameterName)
                    End If
                End If
            Next
            ' If no parameters are given, no WHERE clause is added.
            If Not asLikeVals.Count = 0 Then strSQL &= " WHERE " & Join(asLikeVals.ToArray, " AND ")
            ' ORDER BY has to come after the WHERE clause in the statement, so it is appended only
            ' once the filter is complete.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)

                ' The parameter names must match the placeholders written into the WHERE clause
                ' above.
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetDataSetLikeSort = New clsDsEXI_QuoteDetails
                    daAdapter.Fill(GetDataSetLikeSort, "EXI_QuoteDetails")
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            ' A thread abort is passed through without wrapping.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataSet
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
        ByVal guidRecordID As Guid) As clsDsEXI_QuoteDetails
        Try

            Dim strSQL As String

            ' Filters by primary identifier only, so the result holds at most the rows whose
            ' RecordID equals the given Guid.
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)

                ' AddWithValue infers the parameter type from the Guid, so @RecordID is sent as a
                ' uniqueidentifier.
                cmdToExecute.Parameters.AddWithValue("@RecordID", guidRecordID)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetDataSet = New clsDsEXI_QuoteDetails
                    ' When nothing matches, the dataset still comes back with an empty
                    ' EXI_QuoteDetails table, not Nothing.
                    daAdapter.Fill(GetDataSet, "EXI_QuoteDetails")
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataSetSort
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal guidRecordID As Guid) As clsDsEXI_QuoteDetails
        Try

            Dim strSQL As String

            ' The sort expression is validated before the command is built, and any rejection is
            ' wrapped by the Catch below.
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID ORDER BY " & ValidateOrderBy(strOrderBy)

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)

                ' @RecordID is the only parameter, and it is bound from the Guid argument.
                cmdToExecute.Parameters.AddWithValue("@RecordID", guidRecordID)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetDataSetSort = New clsDsEXI_QuoteDetails
                    ' Rows go into the typed dataset's EXI_QuoteDetails table, in the order the
                    ' ORDER BY gives.
                    daAdapter.Fill(GetDataSetSort, "EXI_QuoteDetails")
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataSet: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetRecord
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
        ByVal guidRecordID As Guid) As clsDsEXI_QuoteDetails
        Try

            Dim strSQL As String

            ' Runs the same query as GetDataSet with a Guid. Only the label in the error message
            ' differs.
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)

                cmdToExecute.Parameters.AddWithValue("@RecordID", guidRecordID)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetRecord = New clsDsEXI_QuoteDetails
                    daAdapter.Fill(GetRecord, "EXI_QuoteDetails")
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            ' The label names GetRecord, so a failure here can be told apart from one in
            ' GetDataSet.
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetRecord: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetRecord
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        Try

            Dim asLikeVals As New List(Of String)
            Dim strSQL As String
            Dim spParam As SqlParameter

            ' Build the SQL string
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' Every predicate here is an equality test, even for string values, unlike
                    ' GetRecordLike. For example @ServiceCode = "AB%" matches only the literal
                    ' text "AB%".
                    asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                        " = " & spParam.ParameterName)
                End If
            Next
            ' Several parameters are combined with AND, and zero parameters return every row.
            If Not asLikeVals.Count = 0 Then strSQL &= " WHERE " & Join(asLikeVals.ToArray, " AND ")

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetRecord = New clsDsEXI_QuoteDetails
                    ' The filled dataset is returned even when it is empty.
                    daAdapter.Fill(GetRecord, "EXI_QuoteDetails")
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetRecord: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetRecordLike
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_QuoteDetails
        Try

            Dim asLikeVals As New List(Of String)
            Dim strSQL As String
            Dim spParam As SqlParameter

            ' Build the SQL string
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' A string value selects LIKE, so this overload differs from the preceding
                    ' GetRecord only in how string values are compared.
                    If TypeOf (spParam.Value) Is String Then
                        asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                            " LIKE " & spParam.ParameterName)
                    Else
                        asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                            " = " & spParam.ParameterName)
                    End If
                End If
            Next
            ' The predicates are combined with AND into a single WHERE clause.
            If Not asLikeVals.Count = 0 Then strSQL &= " WHERE " & Join(asLikeVals.ToArray, " AND ")

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetRecordLike = New clsDsEXI_QuoteDetails
                    ' Rows are loaded into the typed table named EXI_QuoteDetails.
                    daAdapter.Fill(GetRecordLike, "EXI_QuoteDetails")
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetRecord: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataRow
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails
        Try

            Dim strSQL As String

            ' There is no WHERE or ORDER BY, so the row returned is simply the first one the
            ' server sends back. SQL Server does not guarantee any order without ORDER BY.
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            ' Passing the transaction lets the command run on a connection that has a pending
            ' local transaction; SqlCommand refuses to execute on such a connection otherwise.
            ' Nothing is accepted when there is no transaction.
            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)

                    ' The typed table makes Fill create typed rows, which is why the cast below
                    ' holds.
                    Using dtTable As New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
                        daAdapter.Fill(dtTable)
                        ' If the table is empty, the function's return variable is never assigned
                        ' and the caller gets Nothing.
                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = CType(dtTable.Rows(0), clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails)
                        End If
                    End Using

                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            ' Any failure, including one raised by the transaction, reaches the caller wrapped
            ' with the GetDataRow label.
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataRow: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataRow
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails
        Try

            Dim asLikeVals As New List(Of String)
            Dim strSQL As String
            Dim spParam As SqlParameter

            ' Build the SQL string
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' Every predicate is an equality test, and several parameters are combined
                    ' with AND.
                    asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                        " = " & spParam.ParameterName)
                End If
            Next
            If Not asLikeVals.Count = 0 Then strSQL &= " WHERE " & Join(asLikeVals.ToArray, " AND ")

            ' The command joins the caller's transaction, so the read can see rows that
            ' transaction has not yet committed.
            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)

                    Using dtTable As New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
                        daAdapter.Fill(dtTable)
                        ' Only the first matching row is returned. Any further matches are
                        ' dropped, and no match gives Nothing.
                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = CType(dtTable.Rows(0), clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails)
                        End If
                    End Using

                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataRow: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataRowLike
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails
        Try

            Dim asLikeVals As New List(Of String)
            Dim strSQL As String
            Dim spParam As SqlParameter

            ' Build the SQL string
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' A string value gives LIKE and any other value gives "=", so @Description =
                    ' "%bolt%" returns the first row whose Description contains "bolt".
                    If TypeOf (spParam.Value) Is String Then
                        asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                            " LIKE " & spParam.ParameterName)
                    Else
                        asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                            " = " & spParam.ParameterName)
                    End If
                End If
            Next
            If Not asLikeVals.Count = 0 Then strSQL &= " WHERE " & Join(asLikeVals.ToArray, " AND ")

            ' Runs inside the caller's transaction, like the other GetDataRow overloads.
            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)

                    Using dtTable As New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
                        daAdapter.Fill(dtTable)
                        ' Returns Nothing when no row matches, otherwise the first row the server
                        ' returned.
                        If dtTable.Rows.Count > 0 Then
                            GetDataRowLike = CType(dtTable.Rows(0), clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails)
                        End If
                    End Using

                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataRow: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataRow
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidRecordID As Guid) As clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails
        Try

            Dim strSQL As String

            ' Looks up by primary identifier, so at most the rows with this RecordID are read, and
            ' only the first of them is kept.
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] WHERE [RecordID] = @RecordID"

            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)

                ' The Guid is bound to @RecordID as a uniqueidentifier.
                cmdToExecute.Parameters.AddWithValue("@RecordID", guidRecordID)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)

                    Using dtTable As New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
                        daAdapter.Fill(dtTable)
                        ' If no row has this RecordID, the result is Nothing rather than an empty
                        ' row.
                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = CType(dtTable.Rows(0), clsDbEXI_QuoteDetails.clsDrEXI_QuoteDetails)
                        End If
                    End Using

                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataRow: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataTable
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
        Try

            Dim strSQL As String

            ' Reads every row of the table with no filter and no guaranteed order.
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    ' Because no table name is given, Fill loads directly into this typed table
                    ' rather than into a dataset.
                    GetDataTable = New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
                    daAdapter.Fill(GetDataTable)
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataTableSort
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
        Try

            Dim strSQL As String

            ' Sorts the whole table by the validated expression. A rejected expression surfaces as
            ' the wrapped ApplicationException from the Catch below.
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails] ORDER BY " & ValidateOrderBy(strOrderBy)

            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetDataTableSort = New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
                    ' The rows arrive already in the requested order.
                    daAdapter.Fill(GetDataTableSort)
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataTable
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
        Try

            Dim asLikeVals As New List(Of String)
            Dim strSQL As String
            Dim spParam As SqlParameter

            ' Build the SQL string
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' Every predicate is an equality test; no LIKE variant exists for returning a
                    ' whole table.
                    asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                        " = " & spParam.ParameterName)
                End If
            Next
            ' No parameters means no WHERE clause, so the whole table is returned.
            If Not asLikeVals.Count = 0 Then strSQL &= " WHERE " & Join(asLikeVals.ToArray, " AND ")

            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetDataTable = New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
                    ' The result is an empty typed table, not Nothing, when no rows match.
                    daAdapter.Fill(GetDataTable)
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

    ''' <summary>
    ''' GetDataTableSort
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
        Try

            Dim asLikeVals As New List(Of String)
            Dim strSQL As String
            Dim spParam As SqlParameter

            ' Build the SQL string
            strSQL = "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] FROM [EXI_QuoteDetails]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' Equality predicates only, as in the unsorted GetDataTable overload.
                    asLikeVals.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & _
                        " = " & spParam.ParameterName)
                End If
            Next
            If Not asLikeVals.Count = 0 Then strSQL &= " WHERE " & Join(asLikeVals.ToArray, " AND ")
            ' ORDER BY is appended after the optional WHERE clause, so it also applies when there
            ' is no filter.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdToExecute)
                    GetDataTableSort = New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
                    ' The filtered rows are loaded into the new typed table in the validated sort
                    ' order.
                    daAdapter.Fill(GetDataTableSort)
                End Using

            End Using

        Catch eEx As System.Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.GetDataTable: " & _
                "Error retrieving data from table ""EXI_QuoteDetails"": " & eEx.Message, eEx)
        End Try

    End Function

#End Region

End Class
