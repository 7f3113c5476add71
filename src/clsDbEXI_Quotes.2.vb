Imports System.Threading
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbEXI_Quotes

#Region "Public Methods"

    ''' <summary>
    ''' Overwrites every column of the row with this RecordID. A Nothing argument sets that column
    ''' to NULL rather than leaving it as it was.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidRecordID As Guid, ByVal intBranchID As Integer?, ByVal intAccountID As Integer?, ByVal strLocation As String, ByVal intSaleManID As Integer?, ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As Date?, ByVal intTransHID As Integer?, ByVal blnSynced As Boolean?, ByVal blnExported As Boolean?, ByVal blnIsRivetQuote As Boolean)
        ' The Try also covers opening the connection, so a bad connection string or an unreachable
        ' server reaches the caller as the same ApplicationException as a failed UPDATE.
        Try
            ' The statement names twelve columns, and each placeholder needs a matching parameter
            ' added below. A column added to this text without a matching Add fails only when the
            ' command runs.
            Const strSQL As String = "UPDATE [EXI_Quotes] SET [BranchID] = @BranchID, [AccountID] = @AccountID, [Location] = @Location, [SaleManID] = @SaleManID, [WorkOrderNo] = @WorkOrderNo, [AssetNo] = @AssetNo, [SupplierCode] = @SupplierCode, [DateEntered] = @DateEntered, [TransHID] = @TransHID, [Synced] = @Synced, [Exported] = @Exported, [IsRivetQuote] = @IsRivetQuote WHERE [RecordID] = @RecordID"
            ' A new connection is opened and disposed for each call, so this update never joins a
            ' transaction the caller holds on another connection.
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
                ' The connection is opened before the command is built. If Open fails, nothing
                ' after it runs and control goes straight to the general Catch.
                scConnection.Open()
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                    ' RecordID is used only in the WHERE clause and never in the SET list, so this
                    ' method cannot change a row's key.
                    scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                    ' A Nullable with no value boxes to Nothing. A parameter whose Value is
                    ' Nothing counts as not supplied, so DBNull is set explicitly to write NULL.
                    If Not intBranchID.HasValue Then
                        scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' When HasValue is true, the boxed value is the plain Integer. The
                        ' explicit SqlDbType.Int means the type is not inferred from the value.
                        scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                    End If
                    If Not intAccountID.HasValue Then
                        scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                    End If
                    ' Only Nothing becomes NULL. An empty string is written as an empty string.
                    If strLocation Is Nothing Then
                        scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' No Size is given for NVarChar parameters, so SqlClient takes the size
                        ' from the string being sent. For example, a 12-character Location is sent
                        ' with size 12.
                        scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                    End If
                    If Not intSaleManID.HasValue Then
                        scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                    End If
                    If strWorkOrderNo Is Nothing Then
                        scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                    End If
                    If strAssetNo Is Nothing Then
                        scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                    End If
                    If strSupplierCode Is Nothing Then
                        scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                    End If
                    If Not dtDateEntered.HasValue Then
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' SqlDbType.DateTime only accepts dates from 1753-01-01 to 9999-12-31.
                        ' Date.MinValue, for example, is out of range and fails at
                        ' ExecuteNonQuery, which surfaces as the wrapped ApplicationException.
                        ' Times are also rounded to steps of about 3 milliseconds.
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If
                    If Not intTransHID.HasValue Then
                        scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                    End If
                    If Not blnSynced.HasValue Then
                        scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        ' A Boolean sent as Bit is stored as 1 for True and 0 for False.
                        scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                    End If
                    If Not blnExported.HasValue Then
                        scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                    End If
                    ' IsRivetQuote is not nullable in this overload, so it is always written as 0
                    ' or 1 and never as NULL.
                    scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote
                    ' ExecuteNonQuery returns the number of rows changed, but that count is thrown
                    ' away. The caller cannot tell whether any row had this RecordID.
                    scCommand.ExecuteNonQuery()
                End Using
                ' This Close runs only on success. If an exception is thrown earlier, Dispose at
                ' End Using closes the connection instead, so it is released either way.
                scConnection.Close()
            End Using
        Catch threadAbortException As ThreadAbortException
            ' The abort is rethrown unchanged so that it keeps its type and is not wrapped into an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped, with the original kept as InnerException and its
            ' message copied into the text.
            Throw New ApplicationException("clsDbEXI_Quotes.Update: Error updating record in table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Update(ByVal guidRecordID As Guid, ByVal ParamArray aspParams As SqlParameter())
        Dim strSQL As String
        Dim alsColumns As List(Of String) = New List(Of String)
        Try
            For Each spParam As SqlParameter In aspParams
                ' The check runs before any connection is opened, so a bad name costs no round
                ' trip. The ApplicationException thrown here is caught by this method's own
                ' general Catch and wrapped again. The final message is the Update prefix followed
                ' by "Parameter name missing leading '@'. Parameter: " and the name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TrimStart removes only leading @ signs. The rest of the name goes inside the
                ' brackets unchanged, so it must name a column of EXI_Quotes.
                alsColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' At least one parameter is required. With none, the SET list is empty, the server
            ' rejects the statement, and the error surfaces as the ApplicationException below.
            strSQL = "UPDATE [EXI_Quotes] SET " & String.Join(", ", alsColumns.ToArray) & " WHERE [RecordID] = @RecordID"
            ' Like the full-row overload without a connection, this opens its own connection. The
            ' update therefore commits on its own and cannot be rolled back by the caller.
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                    ' @RecordID is added before the caller's parameters, so a caller parameter
                    ' with that same name would sit in the collection as a second @RecordID.
                    scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                    ' The caller's SqlParameter objects join this command's collection. A
                    ' parameter already held by another command's collection makes AddRange throw,
                    ' so pass new instances for each call.
                    scCommand.Parameters.AddRange(aspParams)
                    ' A RecordID that matches no row changes nothing and raises no error, because
                    ' the affected row count is not checked.
                    scCommand.ExecuteNonQuery()
                End Using
                ' This Close is skipped on failure, and the connection is then closed by Dispose
                ' at End Using.
                scConnection.Close()
            End Using
        Catch threadAbortException As ThreadAbortException
            ' ThreadAbortException derives from Exception, so this Catch has to come before the
            ' general one. In the other order the general Catch would take the abort and wrap it.
            Throw
        Catch ex As Exception
            ' The wrapped message joins the fixed prefix and the inner message. A server error "X"
            ' becomes: clsDbEXI_Quotes.Update: Error updating record in table "EXI_Quotes": X.
            Throw New ApplicationException("clsDbEXI_Quotes.Update: Error updating record in table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same full-row update, on a connection the caller owns. It must already be open, and it is
    ''' left open. If that connection has a pending local transaction, ExecuteNonQuery throws unless
    ''' the transaction overload is used.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecordID As Guid, ByVal intBranchID As Integer?, ByVal intAccountID As Integer?, ByVal strLocation As String, ByVal intSaleManID As Integer?, ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As Date?, ByVal intTransHID As Integer?, ByVal blnSynced As Boolean?, ByVal blnExported As Boolean?, ByVal blnIsRivetQuote As Boolean)
        ' There is no Using on scConnection, so this method never opens, closes or disposes it.
        ' The caller keeps it whether the update succeeds or fails.
        Try
            Const strSQL As String = "UPDATE [EXI_Quotes] SET [BranchID] = @BranchID, [AccountID] = @AccountID, [Location] = @Location, [SaleManID] = @SaleManID, [WorkOrderNo] = @WorkOrderNo, [AssetNo] = @AssetNo, [SupplierCode] = @SupplierCode, [DateEntered] = @DateEntered, [TransHID] = @TransHID, [Synced] = @Synced, [Exported] = @Exported, [IsRivetQuote] = @IsRivetQuote WHERE [RecordID] = @RecordID"
            ' The command runs on the caller's connection as given. If that connection is closed,
            ' ExecuteNonQuery throws InvalidOperationException, and it comes back wrapped as
            ' ApplicationException.
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                If Not intBranchID.HasValue Then
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                End If
                If Not intAccountID.HasValue Then
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                End If
                If strLocation Is Nothing Then
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                End If
                If Not intSaleManID.HasValue Then
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                End If
                If strWorkOrderNo Is Nothing Then
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                End If
                If strAssetNo Is Nothing Then
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                End If
                If strSupplierCode Is Nothing Then
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                End If
                If Not dtDateEntered.HasValue Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                If Not intTransHID.HasValue Then
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                End If
                If Not blnSynced.HasValue Then
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                End If
                If Not blnExported.HasValue Then
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                End If
                ' As in the other full-row overloads, IsRivetQuote is a plain Boolean here, so
                ' this column is always overwritten with 0 or 1.
                scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote
                ' Only the command is disposed at End Using. The connection stays in whatever
                ' state the caller left it.
                scCommand.ExecuteNonQuery()
            End Using
        Catch threadAbortException As ThreadAbortException
            Throw
        Catch ex As Exception
            ' After a failure the caller's connection is still open and still belongs to the
            ' caller. This method does no cleanup on it beyond disposing the command.
            Throw New ApplicationException("clsDbEXI_Quotes.Update: Error updating record in table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Column-subset update on a caller-owned, already open connection that is not closed here.
    ''' Parameter names map to column names as in the overload without a connection.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecordID As Guid, ByVal ParamArray aspParams As SqlParameter())
        Dim strSQL As String
        Dim alsColumns As List(Of String) = New List(Of String)
        Try
            ' The loop only builds SQL text from the names. Parameter values are not read until
            ' ExecuteNonQuery sends them.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alsColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With an empty ParamArray the text becomes UPDATE [EXI_Quotes] SET  WHERE [RecordID]
            ' = @RecordID. The server rejects this at ExecuteNonQuery, and the error is wrapped.
            strSQL = "UPDATE [EXI_Quotes] SET " & String.Join(", ", alsColumns.ToArray) & " WHERE [RecordID] = @RecordID"
            ' No transaction is passed to the command, so this overload only works on a connection
            ' with no pending local transaction.
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                scCommand.Parameters.AddRange(aspParams)
                ' As in the other overloads, the number of rows affected is discarded, so a
                ' RecordID that matches no row goes unnoticed.
                scCommand.ExecuteNonQuery()
            End Using
        Catch threadAbortException As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.Update: Error updating record in table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Full-row update enlisted in the caller's transaction, which must belong to scConnection.
    ''' Commit and rollback are left to the caller, so a rollback undoes this update too.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid, ByVal intBranchID As Integer?, ByVal intAccountID As Integer?, ByVal strLocation As String, ByVal intSaleManID As Integer?, ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As Date?, ByVal intTransHID As Integer?, ByVal blnSynced As Boolean?, ByVal blnExported As Boolean?, ByVal blnIsRivetQuote As Boolean)
        Try
            Const strSQL As String = "UPDATE [EXI_Quotes] SET [BranchID] = @BranchID, [AccountID] = @AccountID, [Location] = @Location, [SaleManID] = @SaleManID, [WorkOrderNo] = @WorkOrderNo, [AssetNo] = @AssetNo, [SupplierCode] = @SupplierCode, [DateEntered] = @DateEntered, [TransHID] = @TransHID, [Synced] = @Synced, [Exported] = @Exported, [IsRivetQuote] = @IsRivetQuote WHERE [RecordID] = @RecordID"
            ' The transaction is tied to the command here. If stTransaction belongs to another
            ' connection, or has already been committed or rolled back, ExecuteNonQuery throws and
            ' the error is wrapped.
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                If Not intBranchID.HasValue Then
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                End If
                If Not intAccountID.HasValue Then
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                End If
                If strLocation Is Nothing Then
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                End If
                If Not intSaleManID.HasValue Then
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                End If
                If strWorkOrderNo Is Nothing Then
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                End If
                If strAssetNo Is Nothing Then
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                End If
                If strSupplierCode Is Nothing Then
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                End If
                If Not dtDateEntered.HasValue Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                If Not intTransHID.HasValue Then
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                End If
                If Not blnSynced.HasValue Then
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                End If
                If Not blnExported.HasValue Then
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                End If
                scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote
                ' The update runs inside the caller's transaction. Its changes stay uncommitted,
                ' and the row stays locked, until the caller commits or rolls back.
                scCommand.ExecuteNonQuery()
            End Using
        Catch threadAbortException As ThreadAbortException
            Throw
        Catch ex As Exception
            ' On failure this method neither commits nor rolls back stTransaction. The caller must
            ' decide what to do with it after catching the ApplicationException.
            Throw New ApplicationException("clsDbEXI_Quotes.Update: Error updating record in table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Column-subset update inside the caller's transaction. The same naming rule applies, and at
    ''' least one parameter is required.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid, ByVal ParamArray aspParams As SqlParameter())
        Dim strSQL As String
        Dim alsColumns As List(Of String) = New List(Of String)
        Try
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Column text is built with TrimStart, just as in the other subset updates.
                ' @Exported, for example, becomes [Exported] = @Exported.
                alsColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            strSQL = "UPDATE [EXI_Quotes] SET " & String.Join(", ", alsColumns.ToArray) & " WHERE [RecordID] = @RecordID"
            ' Because the command carries stTransaction, the subset update commits or rolls back
            ' together with the caller's other work on that transaction.
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                ' Once AddRange has run, the caller's SqlParameter objects stay attached to this
                ' command's collection, even after the command is disposed. This is why reusing
                ' them in another call fails.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using
        Catch threadAbortException As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.Update: Error updating record in table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first row of an unfiltered SELECT, or Nothing when the table is empty. The query
    ''' has no ORDER BY, so SQL does not define which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrEXI_Quotes
        ' The result is set to Nothing first, so an empty table returns Nothing. The exception
        ' paths always throw, so this value never reaches the caller on failure.
        GetDataRow = Nothing
        Try
            ' Without a WHERE clause, Fill loads every row of EXI_Quotes into memory even though
            ' only the first row is returned. The cost grows with the size of the table.
            Const strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                    Using sdpAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        ' The typed table clsDtEXI_Quotes receives the rows, and Fill matches the
                        ' SELECT's columns to the table's columns by name.
                        Using dtEXI_Quotes As clsDtEXI_Quotes = New clsDtEXI_Quotes
                            ' The connection is already open, so Fill leaves it open. When given a
                            ' closed connection, Fill opens it and closes it again itself.
                            sdpAdapter.Fill(dtEXI_Quotes)
                            ' The Count test avoids indexing Rows(0) on an empty table, which
                            ' would throw IndexOutOfRangeException and be wrapped as a failure.
                            If (dtEXI_Quotes.Rows.Count > 0) Then
                                ' The cast succeeds only if the table's rows are clsDrEXI_Quotes.
                                ' Otherwise the InvalidCastException is wrapped below.
                                GetDataRow = CType(dtEXI_Quotes.Rows(0), clsDrEXI_Quotes)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch threadAbortException As ThreadAbortException
            Throw
        Catch ex As Exception
            ' Any failure, including a failed Open, comes back as an ApplicationException with the
            ' GetDataRow prefix and the original as InnerException.
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataRow: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row whose named columns all equal the given values, or Nothing when none
    ''' match. Each parameter adds one equality test, and the tests are joined with AND. With no
    ''' parameters there is no WHERE clause, and the result is the same as the parameterless
    ''' GetDataRow.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDrEXI_Quotes
        GetDataRow = Nothing
        Try
            Dim strSQL As String
            Dim alsClauses As List(Of String) = New List(Of String)
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            ' For @BranchID and @Synced, the loop gives WHERE [BranchID] = @BranchID AND [Synced]
            ' = @Synced. The order of the tests follows the order of the arguments.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim strips @ from both ends of the name, unlike the TrimStart used in Update.
                alsClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' The WHERE keyword is added only when at least one clause exists, so an empty
            ' ParamArray still yields valid SQL.
            If (alsClauses.Count > 0) Then
                ' Join here is the Visual Basic runtime function, and it gives the same result as
                ' String.Join with the same separator.
                strSQL &= " WHERE " & Join(alsClauses.ToArray, " AND ")
            End If
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                    ' A DBNull filter value produces "= NULL", which matches no row under the
                    ' default ANSI_NULLS setting.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdpAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        Using dtEXI_Quotes As clsDtEXI_Quotes = New clsDtEXI_Quotes
                            sdpAdapter.Fill(dtEXI_Quotes)
                            ' Several matching rows are not an error. With no ORDER BY, which one
                            ' comes back is left to the server.
                            If (dtEXI_Quotes.Rows.Count > 0) Then
                                GetDataRow = CType(dtEXI_Quotes.Rows(0), clsDrEXI_Quotes)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch threadAbortException As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataRow: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDrEXI_Quotes
        GetDataRowLike = Nothing
        Try
            Dim strSQL As String
            Dim alsClauses As List(Of String) = New List(Of String)
            strSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The test uses the runtime type of Value, not the SqlDbType, so a number passed
                ' as a String is compared with LIKE. A string without % or _ acts like an equality
                ' test.
                If TypeOf spParam.Value Is String Then
                    alsClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A Value of DBNull.Value or Nothing is not a String, so it also gets an =
                    ' test.
                    alsClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (alsClauses.Count > 0) Then
                ' The LIKE and = clauses combine with AND the same way as in GetDataRow, for
                ' example WHERE [Location] LIKE @Location AND [BranchID] = @BranchID.
                strSQL &= " WHERE " & Join(alsClauses.ToArray, " AND ")
            End If
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdpAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        Using dtEXI_Quotes As clsDtEXI_Quotes = New clsDtEXI_Quotes
                            sdpAdapter.Fill(dtEXI_Quotes)
                            ' Only the first matching row is returned. A broad pattern such as "%"
                            ' on its own matches every row where that column is not NULL.
                            If (dtEXI_Quotes.Rows.Count > 0) Then
                                GetDataRowLike = CType(dtEXI_Quotes.Rows(0), clsDrEXI_Quotes)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch threadAbortException As ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures here carry the same message prefix as GetDataRow, so the message text alone
            ' does not show which of the two methods failed.
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataRow: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a row by RecordID. Returns Nothing when no row has that ID, and only the first row
    ''' if several do.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidRecordID As Guid) As clsDrEXI_Quotes
        ' Nothing is the result when no row has this RecordID. The caller must check for it before
        ' reading any column.
        GetDataRow = Nothing
        Try
            ' Only RecordID is filtered on, so at most the rows with this key are loaded. The
            ' result is then taken from Rows(0).
            Const strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers UniqueIdentifier from the Guid type.
                    scCommand.Parameters.AddWithValue("@RecordID", guidRecordID)
                    Using sdpAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        Using dtEXI_Quotes As clsDtEXI_Quotes = New clsDtEXI_Quotes
                            sdpAdapter.Fill(dtEXI_Quotes)
                            ' An empty result leaves the preset Nothing in place. Exceptions are
                            ' not used to signal a missing row.
                            If (dtEXI_Quotes.Rows.Count > 0) Then
                                GetDataRow = CType(dtEXI_Quotes.Rows(0), clsDrEXI_Quotes)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch threadAbortException As ThreadAbortException
            Throw
        Catch ex As Exception
            ' The original exception, for example a SqlException from Open or Fill, stays
            ' available as InnerException of the ApplicationException.
            Throw New ApplicationException("clsDbEXI_Quotes.GetDataRow: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
