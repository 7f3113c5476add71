' Reads and writes rows of the EXI_QuoteDetails table through SqlClient, as shared members of a
' partial class. The Update overloads run on a connection the caller has already opened. Some take
' every column as a typed argument; the others take a list of SqlParameter objects whose names
' become the SET columns, and two of them also join a caller's transaction. Each read method opens
' its own connection from mdlDeclaration.g_strConnectionString, fills a new clsDtEXI_QuoteDetails
' with the nine listed columns, and returns that table or its first row cast to
' clsDrEXI_QuoteDetails. Each method rethrows ThreadAbortException unchanged and wraps any other
' failure in an ApplicationException that keeps the original as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbEXI_QuoteDetails

#Region " Public Methods "
    ''' <summary>
    ''' Updates a record in the table
    ''' </summary>
    ''' <param name="scConnection">An open SQL Connection</param>
    ''' <param name="guidRecordID">Key: Must be supplied</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks> 
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
        ByVal guidRecordID As Guid, _
        ByVal guidQuoteRecordID As Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As Date?, _
        ByVal intTransLID As Integer?)
        ' Every column except RecordID is overwritten. A caller that wants to keep a stored value
        ' must pass it back in, because passing Nothing writes NULL rather than leaving the column
        ' as it was.
        Try
            'Sql statement
            Dim strSql As String = _
                "UPDATE [EXI_QuoteDetails] SET " & _
                          "[QuoteRecordID] = @QuoteRecordID, " & _
                          "[ServiceCode] = @ServiceCode, " & _
                          "[ProductID] = @ProductID, " & _
                          "[ItemCode] = @ItemCode, " & _
                          "[Description] = @Description, " & _
                          "[Quantity] = @Quantity, " & _
                          "[DateEntered] = @DateEntered, " & _
                          "[TransLID] = @TransLID " & _
                "WHERE " & _
                          "[RecordID] = @RecordID"
            'Create a new SQL Command
            Using scCommand As New SqlCommand(strSql, scConnection)
                'Parameters
                With scCommand.Parameters
                    ' RecordID only selects the row and is never in the SET list, so the key
                    ' cannot change here. If no row has this RecordID, nothing is updated and no
                    ' error is raised, because the row count from ExecuteNonQuery is not checked.
                    .Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                    ' Each nullable argument maps Nothing to DBNull.Value, because SqlClient
                    ' treats a parameter whose Value is Nothing as not supplied and the command
                    ' fails. The Else branch boxes the underlying Guid.
                    If guidQuoteRecordID.HasValue = False Then
                        .Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        .Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                    End If
                    ' Strings are tested with Is Nothing, so an empty string is stored as an empty
                    ' string, not as NULL.
                    If strServiceCode Is Nothing Then
                        .Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                    End If
                    If intProductID.HasValue = False Then
                        .Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@ProductID", SqlDbType.Int).Value = intProductID
                    End If
                    If strItemCode Is Nothing Then
                        .Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                    End If
                    If strDescription Is Nothing Then
                        .Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@Description", SqlDbType.NVarChar).Value = strDescription
                    End If
                    ' Zero and negative quantities pass straight through; only a missing value
                    ' becomes NULL.
                    If intQuantity.HasValue = False Then
                        .Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@Quantity", SqlDbType.Int).Value = intQuantity
                    End If
                    ' A value outside the range of SQL Server's datetime type fails when the
                    ' command executes and comes back wrapped by the handler below.
                    If dtDateEntered.HasValue = False Then
                        .Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If
                    If intTransLID.HasValue = False Then
                        .Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@TransLID", SqlDbType.Int).Value = intTransLID
                    End If
                End With
                'Run the update 
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As ThreadAbortException
            ' Rethrown unchanged so that the general handler below does not present a thread abort
            ' as an ApplicationException.
            Throw

        Catch ex As Exception
            ' For example, a constraint violation reaches the caller as
            ' "clsDbEXI_QuoteDetails.Update: Error updating record in table "EXI_QuoteDetails": "
            ' followed by the server's own message, with the original exception as InnerException.
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.Update: Error updating record in table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)

        End Try
    End Sub
    ''' <summary>
    ''' Updates a record in the table
    ''' </summary>
    ''' <param name="scConnection">An open SQL Connection</param>
    ''' <param name="guidRecordID">Key: Must be supplied</param>
    ''' <param name="aspParams">One or more Params to be updated</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
       ByVal guidRecordID As Guid, _
       ByVal ParamArray aspParams() As SqlParameter)
        ' The SET list comes from the parameter names alone. Passing "@Quantity" = 5 and
        ' "@ItemCode" = "X1" yields "UPDATE [EXI_QuoteDetails] SET [Quantity] = @Quantity,
        ' [ItemCode] = @ItemCode WHERE [RecordID] = @RecordID", so each name must match a column.
        Try
            Dim strName As SqlParameter
            Dim lstFields As New List(Of String)
            For Each strName In aspParams
                ' The '@' check runs before any SQL is built. Its ApplicationException is caught
                ' by the general handler and wrapped again, so the caller sees the Update prefix
                ' in front of this message.
                If strName.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & strName.ParameterName)
                End If
                ' Columns appear in the order the caller passed the parameters. Each parameter's
                ' value and SqlDbType are used exactly as the caller set them.
                lstFields.Add("[" & strName.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & strName.ParameterName)
            Next
            ' With an empty ParamArray the SET clause is empty, the server rejects the statement
            ' and the error returns wrapped, so at least one parameter is required.
            Dim strSql As String = "UPDATE [EXI_QuoteDetails] SET " & String.Join(", ", lstFields.ToArray()) & " WHERE [RecordID] = @RecordID"
            'Create a new SQL Command
            Using scCommand As New SqlCommand(strSql, scConnection)
                'Parameters
                With scCommand.Parameters
                    ' The key is always typed UniqueIdentifier here, whatever types the caller's
                    ' parameters carry.
                    .Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                End With
                ' AddRange attaches the caller's own SqlParameter objects. SqlClient allows a
                ' parameter in only one parameter collection at a time, so callers should build
                ' fresh parameters for each call.
                scCommand.Parameters.AddRange(aspParams)
                'Run the update 
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.Update: Error updating record in table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Updates a record in the table through a supplied transaction
    ''' </summary>
    ''' <param name="scConnection">An open SQL Connection</param>
    ''' <param name="stTransaction">An active SQL transaction</param>
    ''' <param name="guidRecordID">Key: Must be supplied</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidRecordID As Guid, _
        ByVal guidQuoteRecordID As Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As Date?, _
        ByVal intTransLID As Integer?)
        ' This performs the same full-row overwrite as the connection-only overload, but the
        ' command is bound to stTransaction, so the change commits or rolls back with the caller's
        ' other work. Committing, rolling back and closing the connection all remain the caller's
        ' job.
        Try
            'Sql statement
            Dim strSql As String = _
                "UPDATE [EXI_QuoteDetails] SET " & _
                          "[QuoteRecordID] = @QuoteRecordID, " & _
                          "[ServiceCode] = @ServiceCode, " & _
                          "[ProductID] = @ProductID, " & _
                          "[ItemCode] = @ItemCode, " & _
                          "[Description] = @Description, " & _
                          "[Quantity] = @Quantity, " & _
                          "[DateEntered] = @DateEntered, " & _
                          "[TransLID] = @TransLID " & _
                "WHERE " & _
                          "[RecordID] = @RecordID"
            'Create a new SQL Command
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Parameters
                With scCommand.Parameters
                    ' stTransaction must belong to scConnection. SqlClient rejects a command whose
                    ' transaction comes from a different connection, and that error is wrapped
                    ' below.
                    .Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                    ' The NULL mapping matches the non-transactional overload argument for
                    ' argument, so both overloads write identical rows for identical input.
                    If guidQuoteRecordID.HasValue = False Then
                        .Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        .Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                    End If
                    If strServiceCode Is Nothing Then
                        .Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                    End If
                    If intProductID.HasValue = False Then
                        .Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@ProductID", SqlDbType.Int).Value = intProductID
                    End If
                    If strItemCode Is Nothing Then
                        .Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                    End If
                    If strDescription Is Nothing Then
                        .Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Add("@Description", SqlDbType.NVarChar).Value = strDescription
                    End If
                    If intQuantity.HasValue = False Then
                        .Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@Quantity", SqlDbType.Int).Value = intQuantity
                    End If
                    If dtDateEntered.HasValue = False Then
                        .Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If
                    If intTransLID.HasValue = False Then
                        .Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@TransLID", SqlDbType.Int).Value = intTransLID
                    End If
                End With
                'Run the update 
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As ThreadAbortException
            ' A thread abort passes through unwrapped, and nothing here rolls back stTransaction;
            ' the caller decides its fate.
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.Update: Error updating record in table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the table through a supplied transaction
    ''' </summary>
    ''' <param name="scConnection">An open SQL Connection</param>
    ''' <param name="stTransaction">An active SQL transaction</param>
    ''' <param name="guidRecordID">Key: Must be supplied</param>
    ''' <param name="aspParams">One or more Params to be updated</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
       ByVal stTransaction As SqlTransaction, _
       ByVal guidRecordID As Guid, _
       ByVal ParamArray aspParams() As SqlParameter)
        ' The SET clause is built from parameter names exactly as in the connection-only overload.
        ' For example, a single "@Description" parameter gives "SET [Description] = @Description",
        ' run inside the caller's transaction.
        Try
            Dim strName As SqlParameter
            Dim lstFields As New List(Of String)
            For Each strName In aspParams
                If strName.ParameterName.StartsWith("@") = False Then
                    ' This check throws before the command exists, so a bad name means nothing is
                    ' sent to the server within the transaction.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & strName.ParameterName)
                End If
                lstFields.Add("[" & strName.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & strName.ParameterName)
            Next
            Dim strSql As String = "UPDATE [EXI_QuoteDetails] SET " & String.Join(", ", lstFields.ToArray()) & " WHERE [RecordID] = @RecordID"
            'Create a new SQL Command
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Parameters
                With scCommand.Parameters
                    .Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                End With
                ' The caller's parameters are added after @RecordID. Placeholders bind by name,
                ' not by position, so this order does not affect the SQL.
                scCommand.Parameters.AddRange(aspParams)
                'Run the update 
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.Update: Error updating record in table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first record in the table
    ''' </summary>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataRow() As clsDrEXI_QuoteDetails
        ' drRow stays Nothing when no row is found. That is how a caller tells "no record" apart
        ' from an error, since errors throw instead.
        Dim drRow As clsDrEXI_QuoteDetails = Nothing
        Try
            'Sql statement
            Dim strSql As String = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails]"
            ' Each read opens its own connection from the shared connection string. It therefore
            ' does not see uncommitted work from a transaction the caller holds on a different
            ' connection.
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtEXI_QuoteDetails()
                            ' Fill loads every row of the table, and without an ORDER BY the
                            ' server decides which of them ends up as row 0.
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' If the row is not a clsDrEXI_QuoteDetails, CType throws
                                ' InvalidCastException, which the general handler wraps. The row
                                ' is kept after the Using block disposes its table.
                                drRow = CType(dtTable.Rows(0), clsDrEXI_QuoteDetails)
                            End If
                        End Using
                    End Using
                End Using
                ' End Using would close the connection too, and it still does when an exception
                ' skips this line.
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataRow: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return drRow
    End Function

    ''' <summary>
    ''' Returns the first record that matches all supplied Params
    ''' </summary>
    ''' <param name="aspParams">One or more Params to filter on</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrEXI_QuoteDetails
        ' A filtered lookup that returns only the first matching row. It returns Nothing when no
        ' row passes all the tests.
        Dim drRow As clsDrEXI_QuoteDetails = Nothing
        Try
            Dim strSql As String
            Dim strName As SqlParameter
            Dim lstFields As New List(Of String)
            'Sql statement
            strSql = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails]"
            ' Filters are equality tests joined with AND. For example, "@ServiceCode" = "S1" and
            ' "@Quantity" = 2 give "WHERE [ServiceCode] = @ServiceCode AND [Quantity] =
            ' @Quantity".
            For Each strName In aspParams
                If strName.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & strName.ParameterName)
                End If
                ' Trim removes '@' characters from both ends of the name, whereas the Update
                ' overloads use TrimStart, which removes them only from the front.
                lstFields.Add("[" & strName.ParameterName.Trim(New Char() {"@"c}) & "] = " & strName.ParameterName)
            Next
            ' With no parameters, no WHERE clause is added, and the result matches the
            ' parameterless GetDataRow.
            If lstFields.Count > 0 Then
                ' Join here is the Visual Basic Strings.Join function, which behaves like
                ' String.Join for this array.
                strSql = strSql & " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    'Parameters
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtEXI_QuoteDetails()
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' When several rows match, only one is returned, and the server
                                ' decides which.
                                drRow = CType(dtTable.Rows(0), clsDrEXI_QuoteDetails)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataRow: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return drRow
    End Function

    ''' <summary>
    ''' Returns the first record that matches all supplied Params, using LIKE for string values
    ''' </summary>
    ''' <param name="aspParams">One or more Params to filter on</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrEXI_QuoteDetails
        ' This mixes pattern matching and exact matching in one query. A String value gets LIKE
        ' and the caller supplies any % or _ wildcards, so "@ItemCode" = "AB%" matches AB1 and
        ' ABX; Integer, Guid and Date values still get '='.
        Dim drRow As clsDrEXI_QuoteDetails = Nothing
        Try
            Dim strSql As String
            Dim strName As SqlParameter
            Dim lstFields As New List(Of String)
            'Sql statement
            strSql = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails]"
            For Each strName In aspParams
                If strName.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & strName.ParameterName)
                End If
                ' The test looks at the runtime type of Value, not at the SqlDbType, so an
                ' NVarChar parameter whose Value is DBNull.Value is compared with '='.
                If TypeOf strName.Value Is String Then
                    ' A string with no % or _ acts as an exact match. Square brackets inside the
                    ' value are read by LIKE as a character set.
                    lstFields.Add("[" & strName.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & strName.ParameterName)
                Else
                    lstFields.Add("[" & strName.ParameterName.Trim(New Char() {"@"c}) & "] = " & strName.ParameterName)
                End If
            Next
            If lstFields.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    'Parameters
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtEXI_QuoteDetails()
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                drRow = CType(dtTable.Rows(0), clsDrEXI_QuoteDetails)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataRow: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return drRow
    End Function

    ''' <summary>
    ''' Returns the record with the supplied key
    ''' </summary>
    ''' <param name="guidRecordID">Key: Must be supplied</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataRow(ByVal guidRecordID As Guid) As clsDrEXI_QuoteDetails
        Dim drRow As clsDrEXI_QuoteDetails = Nothing
        ' Returns the row whose RecordID equals guidRecordID, or Nothing when no row has that
        ' value.
        Try
            'Sql statement
            Dim strSql As String = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails] " & _
                "WHERE [RecordID] = @RecordID"
            ' The key parameter is added with AddWithValue, which infers UniqueIdentifier from the
            ' Guid argument; the Update methods give the same column that type explicitly.
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    'Parameters
                    scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtEXI_QuoteDetails()
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                drRow = CType(dtTable.Rows(0), clsDrEXI_QuoteDetails)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataRow: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return drRow
    End Function

    ''' <summary>
    ''' Returns all records in the table
    ''' </summary>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataTable() As clsDtEXI_QuoteDetails
        ' The table is returned to the caller, so it is not in a Using block as in the single-row
        ' methods; the caller owns and disposes it.
        Dim dtTable As clsDtEXI_QuoteDetails = Nothing
        Try
            'Sql statement
            Dim strSql As String = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails]"
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Any error makes the method throw, so a call that completes always
                        ' returns a table; when no rows exist it is empty rather than Nothing.
                        dtTable = New clsDtEXI_QuoteDetails()
                        sdaAdapter.Fill(dtTable)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns all records in the table, sorted
    ''' </summary>
    ''' <param name="strOrderBy">Sort expression</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtEXI_QuoteDetails
        ' Sorting is done by the server, with strOrderBy appended verbatim after ORDER BY once it
        ' passes the pattern below.
        Dim dtTable As clsDtEXI_QuoteDetails = Nothing
        Try
            ' Only column names separated by commas, each optionally followed by ASC or DESC, may
            ' appear. "[Quantity] DESC, ItemCode" passes, while anything with a quote, semicolon,
            ' dash, parenthesis or other word is rejected before a connection is opened. An empty
            ' string fails the match. Nothing makes Regex.IsMatch throw ArgumentNullException,
            ' which is wrapped like any other error.
            If Not Regex.IsMatch(strOrderBy, "^ *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)* *$", RegexOptions.IgnoreCase) Then
                ' The rejected text is echoed in the message, which the general handler then
                ' wraps. The caller sees "clsDbEXI_QuoteDetails.GetDataTable: Error retrieving
                ' data from table "EXI_QuoteDetails": Invalid sort expression: " followed by the
                ' input.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            'Sql statement
            Dim strSql As String = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails] ORDER BY " & strOrderBy
            ' The pattern checks only the shape of the text. A well-formed name that is not a
            ' column of the table gets past it and then fails at the server, wrapped like any
            ' other error.
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dtTable = New clsDtEXI_QuoteDetails()
                        sdaAdapter.Fill(dtTable)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns all records that match all supplied Params
    ''' </summary>
    ''' <param name="aspParams">One or more Params to filter on</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_QuoteDetails
        Dim dtTable As clsDtEXI_QuoteDetails = Nothing
        Try
            Dim strSql As String
            Dim strName As SqlParameter
            Dim lstFields As New List(Of String)
            'Sql statement
            strSql = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails]"
            ' Returns every row whose columns equal all the supplied values. An empty ParamArray
            ' returns the whole table, just as the parameterless overload does.
            For Each strName In aspParams
                If strName.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & strName.ParameterName)
                End If
                lstFields.Add("[" & strName.ParameterName.Trim(New Char() {"@"c}) & "] = " & strName.ParameterName)
            Next
            If lstFields.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    'Parameters
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dtTable = New clsDtEXI_QuoteDetails()
                        sdaAdapter.Fill(dtTable)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns all records that match all supplied Params, sorted
    ''' </summary>
    ''' <param name="strOrderBy">Sort expression</param>
    ''' <param name="aspParams">One or more Params to filter on</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_QuoteDetails
        ' Combines the equality filter with the sort. For example, "@QuoteRecordID" with
        ' "DateEntered DESC" gives "... WHERE [QuoteRecordID] = @QuoteRecordID ORDER BY
        ' DateEntered DESC".
        Dim dtTable As clsDtEXI_QuoteDetails = Nothing
        Try
            Dim strSql As String
            Dim strName As SqlParameter
            Dim lstFields As New List(Of String)
            'Sql statement
            strSql = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails]"
            For Each strName In aspParams
                If strName.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & strName.ParameterName)
                End If
                lstFields.Add("[" & strName.ParameterName.Trim(New Char() {"@"c}) & "] = " & strName.ParameterName)
            Next
            If lstFields.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            ' The sort text is checked with the same pattern as the single-argument
            ' GetDataTableSort. The check comes after the WHERE clause is built but before any
            ' connection opens, so a bad parameter name or a bad sort fails without touching the
            ' database.
            If Not Regex.IsMatch(strOrderBy, "^ *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)* *$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' ORDER BY must follow WHERE in the statement, which is why it is appended last.
            strSql = strSql & " ORDER BY " & strOrderBy
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    'Parameters
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dtTable = New clsDtEXI_QuoteDetails()
                        sdaAdapter.Fill(dtTable)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns all records that match all supplied Params, using LIKE for string values
    ''' </summary>
    ''' <param name="aspParams">One or more Params to filter on</param>
    ''' <remarks>Throws any exceptions to the calling function</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_QuoteDetails
        ' This is the multi-row counterpart of GetDataRowLike, with the same per-parameter choice
        ' between LIKE and '='.
        Dim dtTable As clsDtEXI_QuoteDetails = Nothing
        Try
            Dim strSql As String
            Dim strName As SqlParameter
            Dim lstFields As New List(Of String)
            'Sql statement
            strSql = _
                "SELECT [RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID] " & _
                "FROM [EXI_QuoteDetails]"
            For Each strName In aspParams
                If strName.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & strName.ParameterName)
                End If
                ' Char is not String, so a single character passed as a Char value gets '=' rather
                ' than LIKE.
                If TypeOf strName.Value Is String Then
                    lstFields.Add("[" & strName.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & strName.ParameterName)
                Else
                    lstFields.Add("[" & strName.ParameterName.Trim(New Char() {"@"c}) & "] = " & strName.ParameterName)
                End If
            Next
            If lstFields.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                'Create a new SQL Command
                Using scCommand As New SqlCommand(strSql, scConnection)
                    'Parameters
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dtTable = New clsDtEXI_QuoteDetails()
                        ' Every matching row is loaded; a broad pattern such as "%" on a column
                        ' returns every row where that column is not NULL.
                        sdaAdapter.Fill(dtTable)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbEXI_QuoteDetails.GetDataTable: Error retrieving data from table ""EXI_QuoteDetails"": " & _
                ex.Message, ex)
        End Try
        Return dtTable
    End Function

#End Region

End Class
