' Writes new rows into the EXI_Quotes table through six Insert overloads that differ only in who
' supplies the record key and the connection. Overloads without guidRecordID create a fresh Guid
' on the client, bind it as @RecordID and return it, while those taking guidRecordID bind the
' caller's value and return nothing. The first pair opens and disposes its own connection from
' g_strConnectionString; the other four run on a connection the caller passes in, two of them
' inside the caller's SqlTransaction. Each overload binds the same thirteen parameters in the same
' order, turns missing values into DBNull, and wraps any failure except ThreadAbortException in an
' ApplicationException.
Partial Friend NotInheritable Class clsDbEXI_Quotes

#Region " Insert methods "


    ''' <summary>
    ''' Inserts record to table "EXI_Quotes"
    ''' </summary>
    ''' <param name="intBranchID">Database field: [BranchID], Type: int, Nullable: True</param>
    ''' <param name="intAccountID">Database field: [AccountID], Type: int, Nullable: True</param>
    ''' <param name="strLocation">Database field: [Location], Type: nvarchar, Nullable: True</param>
    ''' <param name="intSaleManID">Database field: [SaleManID], Type: int, Nullable: True</param>
    ''' <param name="strWorkOrderNo">Database field: [WorkOrderNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strAssetNo">Database field: [AssetNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strSupplierCode">Database field: [SupplierCode], Type: nvarchar, Nullable: True</param>
    ''' <param name="dtDateEntered">Database field: [DateEntered], Type: datetime, Nullable: True</param>
    ''' <param name="intTransHID">Database field: [TransHID], Type: int, Nullable: True</param>
    ''' <param name="blnSynced">Database field: [Synced], Type: bit, Nullable: True</param>
    ''' <param name="blnExported">Database field: [Exported], Type: bit, Nullable: True</param>
    ''' <param name="blnIsRivetQuote">Database field: [IsRivetQuote], Type: bit, Nullable: False</param>
    ''' <returns>Crated identificator</returns>
    Friend Shared Function Insert(ByVal intBranchID As System.Nullable(Of Integer), ByVal intAccountID As System.Nullable(Of Integer), ByVal strLocation As String, ByVal intSaleManID As System.Nullable(Of Integer), ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As System.Nullable(Of DateTime), ByVal intTransHID As System.Nullable(Of Integer), ByVal blnSynced As System.Nullable(Of Boolean), ByVal blnExported As System.Nullable(Of Boolean), ByVal blnIsRivetQuote As Boolean) As System.Guid

        ' Self-contained insert: it opens its own connection, writes one row and returns the
        ' RecordID it generated, so the caller needs no connection or transaction. Each call is a
        ' separate round trip that commits on its own, so two calls are not atomic together.
        Try
            ' Every value travels as a typed parameter, so quotes or other characters inside the
            ' string arguments are sent as data, not spliced into the SQL text. Each @name
            ' placeholder here must have a matching parameter added below; a placeholder left
            ' without one makes the server reject the statement.
            Const sSql As String = "INSERT INTO [EXI_Quotes] ([RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote]) VALUES (@RecordID, @BranchID, @AccountID, @Location, @SaleManID, @WorkOrderNo, @AssetNo, @SupplierCode, @DateEntered, @TransHID, @Synced, @Exported, @IsRivetQuote)"

            ' The key is created on the client before the INSERT, so it can be returned without
            ' reading anything back from the server. If the insert fails, control leaves through
            ' the Catch before the Return and this Guid is simply discarded.
            Dim RecordID As System.Guid = Guid.NewGuid()

            ' Using disposes the connection even when Open or ExecuteNonQuery throws, so a failed
            ' insert does not leave it open.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                ' Any SqlException raised while connecting is caught below and wrapped like every
                ' other failure.
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(sSql, scConnection)

                    ' Guid is a value type and was just generated, so @RecordID is never NULL in
                    ' this overload.
                    scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = RecordID

                    ' An empty Nullable boxes to Nothing, and a parameter whose Value is Nothing
                    ' is treated by SqlClient as not supplied rather than as NULL, so the empty
                    ' case must be mapped to DBNull.Value explicitly. Example: intBranchID =
                    ' Nothing stores NULL in BranchID; intBranchID = 7 stores 7.
                    If (intBranchID.HasValue = False) Then
                        scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' On this branch HasValue is True, so boxing the Nullable yields the plain
                        ' Integer.
                        scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                    End If

                    ' intAccountID = 0 is a value, not an absence, so it stores 0 and not NULL.
                    If (intAccountID.HasValue = False) Then
                        scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                    End If

                    ' Strings are tested with Is Nothing, so only a null reference becomes NULL; a
                    ' zero-length string is stored as an empty nvarchar, which is a different
                    ' value from NULL.
                    If (strLocation Is Nothing) Then
                        scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' No Size is set on NVarChar parameters, so SqlClient sizes each one from
                        ' the length of the string supplied.
                        scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                    End If

                    ' Same empty-to-DBNull rule as BranchID.
                    If (intSaleManID.HasValue = False) Then
                        scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                    End If

                    ' WorkOrderNo, AssetNo and SupplierCode follow the Location rule: only Nothing
                    ' becomes NULL.
                    If (strWorkOrderNo Is Nothing) Then
                        scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                    End If

                    If (strAssetNo Is Nothing) Then
                        scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                    End If

                    If (strSupplierCode Is Nothing) Then
                        scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                    End If

                    ' SQL datetime has a narrower range than .NET DateTime; a value below its
                    ' minimum, such as DateTime.MinValue, makes the insert fail, and that failure
                    ' surfaces as the ApplicationException thrown below.
                    If (dtDateEntered.HasValue = False) Then
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If

                    ' Same empty-to-DBNull rule as the other integer columns.
                    If (intTransHID.HasValue = False) Then
                        scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                    End If

                    ' Synced and Exported are three-state: Nothing stores NULL, which a query
                    ' testing for 0 will not match.
                    If (blnSynced.HasValue = False) Then
                        scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                    End If

                    If (blnExported.HasValue = False) Then
                        scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                    End If

                    ' IsRivetQuote is a plain Boolean, so it is always bound as 0 or 1 and is
                    ' never NULL.
                    scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote

                    ' The affected-row count is discarded; success is judged only by the absence
                    ' of an exception.
                    scCommand.ExecuteNonQuery()
                End Using
                ' Runs only on the success path; on failure the Using still disposes the
                ' connection.
                scConnection.Close()
            End Using

            ' Reached only after ExecuteNonQuery returned without error, so the Guid names the row
            ' this statement inserted.
            Return RecordID

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so the general handler below does not disguise
            ' it as an insert error.
            Throw
        Catch ex As Exception
            ' Every other failure, whether connecting, constraint or type overflow, is wrapped;
            ' the original message is appended and the original exception kept as InnerException.
            ' Example: a SqlException with message M becomes an ApplicationException reading
            ' clsDbEXI_Quotes.Insert: Error inserting record to table "EXI_Quotes": M.
            Throw New ApplicationException("clsDbEXI_Quotes.Insert: Error inserting record to table ""EXI_Quotes"": " + ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Inserts record to table "EXI_Quotes"
    ''' </summary>
    ''' <param name="guidRecordID">Database field: [RecordID], Type: uniqueidentifier, Nullable: False</param>
    ''' <param name="intBranchID">Database field: [BranchID], Type: int, Nullable: True</param>
    ''' <param name="intAccountID">Database field: [AccountID], Type: int, Nullable: True</param>
    ''' <param name="strLocation">Database field: [Location], Type: nvarchar, Nullable: True</param>
    ''' <param name="intSaleManID">Database field: [SaleManID], Type: int, Nullable: True</param>
    ''' <param name="strWorkOrderNo">Database field: [WorkOrderNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strAssetNo">Database field: [AssetNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strSupplierCode">Database field: [SupplierCode], Type: nvarchar, Nullable: True</param>
    ''' <param name="dtDateEntered">Database field: [DateEntered], Type: datetime, Nullable: True</param>
    ''' <param name="intTransHID">Database field: [TransHID], Type: int, Nullable: True</param>
    ''' <param name="blnSynced">Database field: [Synced], Type: bit, Nullable: True</param>
    ''' <param name="blnExported">Database field: [Exported], Type: bit, Nullable: True</param>
    ''' <param name="blnIsRivetQuote">Database field: [IsRivetQuote], Type: bit, Nullable: False</param>
    Friend Shared Sub Insert(ByVal guidRecordID As System.Guid, ByVal intBranchID As System.Nullable(Of Integer), ByVal intAccountID As System.Nullable(Of Integer), ByVal strLocation As String, ByVal intSaleManID As System.Nullable(Of Integer), ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As System.Nullable(Of DateTime), ByVal intTransHID As System.Nullable(Of Integer), ByVal blnSynced As System.Nullable(Of Boolean), ByVal blnExported As System.Nullable(Of Boolean), ByVal blnIsRivetQuote As Boolean)

        ' Same self-contained insert, but the caller chooses the RecordID, so the key is known
        ' before the row exists and nothing is returned. Any database error the key causes, such
        ' as a constraint violation, reaches the caller wrapped by the Catch below.
        Try
            ' The statement text is identical in all six overloads, so a column change has to be
            ' made in each copy. Because every column is listed, an empty argument inserts an
            ' explicit NULL and any column default is not applied.
            Const sSql As String = "INSERT INTO [EXI_Quotes] ([RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote]) VALUES (@RecordID, @BranchID, @AccountID, @Location, @SaleManID, @WorkOrderNo, @AssetNo, @SupplierCode, @DateEntered, @TransHID, @Synced, @Exported, @IsRivetQuote)"


            ' A new connection is built from g_strConnectionString on each call and is not shared,
            ' so this insert cannot join a transaction the caller has open elsewhere.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                ' Opened only after the statement constant is set; nothing touches the database
                ' before this point.
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(sSql, scConnection)

                    ' guidRecordID is bound unchanged; this overload performs no check on it
                    ' before the insert.
                    scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID

                    ' The eleven optional values follow the same mapping as in the generating
                    ' overload: an empty Nullable or a Nothing string becomes DBNull, anything
                    ' else is bound as given.
                    If (intBranchID.HasValue = False) Then
                        scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                    End If

                    If (intAccountID.HasValue = False) Then
                        scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                    End If

                    ' A zero-length Location is stored as an empty string, not NULL.
                    If (strLocation Is Nothing) Then
                        scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                    End If

                    If (intSaleManID.HasValue = False) Then
                        scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                    End If

                    If (strWorkOrderNo Is Nothing) Then
                        scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                    End If

                    If (strAssetNo Is Nothing) Then
                        scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                    End If

                    If (strSupplierCode Is Nothing) Then
                        scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                    End If

                    ' Passing Nothing stores NULL explicitly; no server-side timestamp is filled
                    ' in by this code.
                    If (dtDateEntered.HasValue = False) Then
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If

                    If (intTransHID.HasValue = False) Then
                        scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                    End If

                    ' NULL, 0 and 1 are three distinct stored states for Synced.
                    If (blnSynced.HasValue = False) Then
                        scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                    End If

                    If (blnExported.HasValue = False) Then
                        scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                    End If

                    ' Last of the thirteen parameters; all placeholders in sSql now have a bound
                    ' value.
                    scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote

                    ' With no transaction the row is committed as soon as this call returns.
                    scCommand.ExecuteNonQuery()
                End Using
                ' Explicit close on success; the Using covers the failure path.
                scConnection.Close()
            End Using


        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through without being wrapped.
            Throw
        Catch ex As Exception
            ' The message text is identical across all six overloads, so the message alone does
            ' not show which overload failed.
            Throw New ApplicationException("clsDbEXI_Quotes.Insert: Error inserting record to table ""EXI_Quotes"": " + ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Inserts record to table "EXI_Quotes"
    ''' </summary>
    ''' <param name="scConnection">SqlClient.SqlConnection</param> 
    ''' <param name="intBranchID">Database field: [BranchID], Type: int, Nullable: True</param>
    ''' <param name="intAccountID">Database field: [AccountID], Type: int, Nullable: True</param>
    ''' <param name="strLocation">Database field: [Location], Type: nvarchar, Nullable: True</param>
    ''' <param name="intSaleManID">Database field: [SaleManID], Type: int, Nullable: True</param>
    ''' <param name="strWorkOrderNo">Database field: [WorkOrderNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strAssetNo">Database field: [AssetNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strSupplierCode">Database field: [SupplierCode], Type: nvarchar, Nullable: True</param>
    ''' <param name="dtDateEntered">Database field: [DateEntered], Type: datetime, Nullable: True</param>
    ''' <param name="intTransHID">Database field: [TransHID], Type: int, Nullable: True</param>
    ''' <param name="blnSynced">Database field: [Synced], Type: bit, Nullable: True</param>
    ''' <param name="blnExported">Database field: [Exported], Type: bit, Nullable: True</param>
    ''' <param name="blnIsRivetQuote">Database field: [IsRivetQuote], Type: bit, Nullable: False</param>
    ''' <returns>Crated identificator</returns>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal intBranchID As System.Nullable(Of Integer), ByVal intAccountID As System.Nullable(Of Integer), ByVal strLocation As String, ByVal intSaleManID As System.Nullable(Of Integer), ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As System.Nullable(Of DateTime), ByVal intTransHID As System.Nullable(Of Integer), ByVal blnSynced As System.Nullable(Of Boolean), ByVal blnExported As System.Nullable(Of Boolean), ByVal blnIsRivetQuote As Boolean) As System.Guid

        ' Runs on the caller's connection, which must already be open: this code never calls Open,
        ' and ExecuteNonQuery throws InvalidOperationException on a closed connection, which then
        ' arrives wrapped. The connection is neither closed nor disposed here, so the caller keeps
        ' ownership and can reuse it. If that connection has a local transaction pending, the
        ' command fails because it is not given that transaction; the overloads taking
        ' stTransaction cover that case.
        Try
            Const sSql As String = "INSERT INTO [EXI_Quotes] ([RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote]) VALUES (@RecordID, @BranchID, @AccountID, @Location, @SaleManID, @WorkOrderNo, @AssetNo, @SupplierCode, @DateEntered, @TransHID, @Synced, @Exported, @IsRivetQuote)"

            ' Generated before the command is built, but returned only if the insert succeeds.
            Dim RecordID As System.Guid = Guid.NewGuid()

            ' Only the command is disposed by this Using; scConnection stays open after the call.
            Using scCommand As New SqlClient.SqlCommand(sSql, scConnection)
                ' The generated key is always bound, so this column is never left to the database
                ' to fill.
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = RecordID

                ' Example: intBranchID = Nothing sends NULL; intBranchID = 12 sends 12.
                If (intBranchID.HasValue = False) Then
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                End If

                If (intAccountID.HasValue = False) Then
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                End If

                ' Only a Nothing string becomes NULL; any other string, including a zero-length
                ' one, is stored as given.
                If (strLocation Is Nothing) Then
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                End If

                If (intSaleManID.HasValue = False) Then
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                End If

                If (strWorkOrderNo Is Nothing) Then
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                End If

                If (strAssetNo Is Nothing) Then
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                End If

                If (strSupplierCode Is Nothing) Then
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                End If

                ' Out-of-range dates fail at execution and are wrapped below.
                If (dtDateEntered.HasValue = False) Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If

                If (intTransHID.HasValue = False) Then
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                End If

                ' Synced and Exported stay NULL when the caller passes Nothing.
                If (blnSynced.HasValue = False) Then
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                End If

                If (blnExported.HasValue = False) Then
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                End If

                ' Bound as 0 or 1 in every call.
                scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote

                ' Without a transaction the row autocommits here, so it stays even if the caller
                ' later fails.
                scCommand.ExecuteNonQuery()
            End Using

            ' The returned Guid can be used in later commands on the same connection.
            Return RecordID

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' Wrapped with the original exception kept as InnerException; the caller's connection
            ' is left as it was.
            Throw New ApplicationException("clsDbEXI_Quotes.Insert: Error inserting record to table ""EXI_Quotes"": " + ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Inserts record to table "EXI_Quotes"
    ''' </summary>
    ''' <param name="scConnection">SqlClient.SqlConnection</param> 
    ''' <param name="guidRecordID">Database field: [RecordID], Type: uniqueidentifier, Nullable: False</param>
    ''' <param name="intBranchID">Database field: [BranchID], Type: int, Nullable: True</param>
    ''' <param name="intAccountID">Database field: [AccountID], Type: int, Nullable: True</param>
    ''' <param name="strLocation">Database field: [Location], Type: nvarchar, Nullable: True</param>
    ''' <param name="intSaleManID">Database field: [SaleManID], Type: int, Nullable: True</param>
    ''' <param name="strWorkOrderNo">Database field: [WorkOrderNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strAssetNo">Database field: [AssetNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strSupplierCode">Database field: [SupplierCode], Type: nvarchar, Nullable: True</param>
    ''' <param name="dtDateEntered">Database field: [DateEntered], Type: datetime, Nullable: True</param>
    ''' <param name="intTransHID">Database field: [TransHID], Type: int, Nullable: True</param>
    ''' <param name="blnSynced">Database field: [Synced], Type: bit, Nullable: True</param>
    ''' <param name="blnExported">Database field: [Exported], Type: bit, Nullable: True</param>
    ''' <param name="blnIsRivetQuote">Database field: [IsRivetQuote], Type: bit, Nullable: False</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecordID As System.Guid, ByVal intBranchID As System.Nullable(Of Integer), ByVal intAccountID As System.Nullable(Of Integer), ByVal strLocation As String, ByVal intSaleManID As System.Nullable(Of Integer), ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As System.Nullable(Of DateTime), ByVal intTransHID As System.Nullable(Of Integer), ByVal blnSynced As System.Nullable(Of Boolean), ByVal blnExported As System.Nullable(Of Boolean), ByVal blnIsRivetQuote As Boolean)

        ' Combines both choices: the caller supplies the open connection and the RecordID, and
        ' nothing is returned. The connection must already be open and must have no pending local
        ' transaction, as for the other connection-only overload; this method neither opens nor
        ' closes it.
        Try
            ' Same statement text as the other overloads; keep the copies aligned.
            Const sSql As String = "INSERT INTO [EXI_Quotes] ([RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote]) VALUES (@RecordID, @BranchID, @AccountID, @Location, @SaleManID, @WorkOrderNo, @AssetNo, @SupplierCode, @DateEntered, @TransHID, @Synced, @Exported, @IsRivetQuote)"

            ' Disposing the command does not affect scConnection.
            Using scCommand As New SqlClient.SqlCommand(sSql, scConnection)
                ' The caller's key is bound as given with no check here.
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID

                ' Empty Nullable values are mapped to DBNull, as in every overload.
                If (intBranchID.HasValue = False) Then
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                End If

                If (intAccountID.HasValue = False) Then
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                End If

                ' Zero-length Location is stored as an empty string, not NULL.
                If (strLocation Is Nothing) Then
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                End If

                If (intSaleManID.HasValue = False) Then
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                End If

                If (strWorkOrderNo Is Nothing) Then
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                End If

                If (strAssetNo Is Nothing) Then
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                End If

                If (strSupplierCode Is Nothing) Then
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                End If

                ' DateEntered becomes NULL only when dtDateEntered has no value.
                If (dtDateEntered.HasValue = False) Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If

                If (intTransHID.HasValue = False) Then
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                End If

                ' Nothing is stored as NULL, distinct from False.
                If (blnSynced.HasValue = False) Then
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                End If

                If (blnExported.HasValue = False) Then
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                End If

                ' The only argument here that can never produce NULL besides the key.
                scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote

                ' Autocommits on the caller's connection; no transaction is involved.
                scCommand.ExecuteNonQuery()
            End Using


        Catch ex As Threading.ThreadAbortException
            ' A thread abort passes through unchanged.
            Throw
        Catch ex As Exception
            ' All other errors arrive wrapped, with the original exception as InnerException.
            Throw New ApplicationException("clsDbEXI_Quotes.Insert: Error inserting record to table ""EXI_Quotes"": " + ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Inserts record to table "EXI_Quotes"
    ''' </summary>
    ''' <param name="scConnection">SqlClient.SqlConnection</param> 
    ''' <param name="stTransaction">SqlClient.SqlTransaction</param> 
    ''' <param name="intBranchID">Database field: [BranchID], Type: int, Nullable: True</param>
    ''' <param name="intAccountID">Database field: [AccountID], Type: int, Nullable: True</param>
    ''' <param name="strLocation">Database field: [Location], Type: nvarchar, Nullable: True</param>
    ''' <param name="intSaleManID">Database field: [SaleManID], Type: int, Nullable: True</param>
    ''' <param name="strWorkOrderNo">Database field: [WorkOrderNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strAssetNo">Database field: [AssetNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strSupplierCode">Database field: [SupplierCode], Type: nvarchar, Nullable: True</param>
    ''' <param name="dtDateEntered">Database field: [DateEntered], Type: datetime, Nullable: True</param>
    ''' <param name="intTransHID">Database field: [TransHID], Type: int, Nullable: True</param>
    ''' <param name="blnSynced">Database field: [Synced], Type: bit, Nullable: True</param>
    ''' <param name="blnExported">Database field: [Exported], Type: bit, Nullable: True</param>
    ''' <param name="blnIsRivetQuote">Database field: [IsRivetQuote], Type: bit, Nullable: False</param>
    ''' <returns>Crated identificator</returns>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intBranchID As System.Nullable(Of Integer), ByVal intAccountID As System.Nullable(Of Integer), ByVal strLocation As String, ByVal intSaleManID As System.Nullable(Of Integer), ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As System.Nullable(Of DateTime), ByVal intTransHID As System.Nullable(Of Integer), ByVal blnSynced As System.Nullable(Of Boolean), ByVal blnExported As System.Nullable(Of Boolean), ByVal blnIsRivetQuote As Boolean) As System.Guid

        ' Enlists the insert in the caller's transaction: the row becomes permanent only when the
        ' caller commits stTransaction, and a rollback removes it even though this method has
        ' already returned its RecordID. stTransaction must belong to scConnection and still be
        ' active; SqlClient rejects a command whose transaction is completed or tied to another
        ' connection, and that error arrives wrapped.
        Try
            ' Same statement as the other overloads.
            Const sSql As String = "INSERT INTO [EXI_Quotes] ([RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote]) VALUES (@RecordID, @BranchID, @AccountID, @Location, @SaleManID, @WorkOrderNo, @AssetNo, @SupplierCode, @DateEntered, @TransHID, @Synced, @Exported, @IsRivetQuote)"

            ' Created on the client, so the key is known before the transaction commits.
            Dim RecordID As System.Guid = Guid.NewGuid()

            ' This constructor sets both the connection and the transaction, which SqlClient
            ' requires when the connection has a pending local transaction.
            Using scCommand As New SqlClient.SqlCommand(sSql, scConnection, stTransaction)
                ' The new key is bound first; the remaining parameters follow in column order.
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = RecordID

                ' Empty Nullable values become DBNull, because a Nothing value would be treated as
                ' a missing parameter.
                If (intBranchID.HasValue = False) Then
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                End If

                If (intAccountID.HasValue = False) Then
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                End If

                ' Only a Nothing Location becomes NULL.
                If (strLocation Is Nothing) Then
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                End If

                If (intSaleManID.HasValue = False) Then
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                End If

                If (strWorkOrderNo Is Nothing) Then
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                End If

                If (strAssetNo Is Nothing) Then
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                End If

                If (strSupplierCode Is Nothing) Then
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                End If

                ' A date below SQL datetime's minimum fails here and reaches the caller wrapped,
                ' with the transaction still open.
                If (dtDateEntered.HasValue = False) Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If

                If (intTransHID.HasValue = False) Then
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                End If

                ' NULL, 0 and 1 are all possible stored values.
                If (blnSynced.HasValue = False) Then
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                End If

                If (blnExported.HasValue = False) Then
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                End If

                ' Always 0 or 1.
                scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote

                ' This method makes no Commit or Rollback call; after a failure the transaction's
                ' fate is left to the caller.
                scCommand.ExecuteNonQuery()
            End Using

            ' The caller can use this Guid in later commands inside the same transaction before
            ' committing.
            Return RecordID

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' Wrapped like the other overloads; the caller still decides whether to roll back.
            Throw New ApplicationException("clsDbEXI_Quotes.Insert: Error inserting record to table ""EXI_Quotes"": " + ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Inserts record to table "EXI_Quotes"
    ''' </summary>
    ''' <param name="scConnection">SqlClient.SqlConnection</param> 
    ''' <param name="stTransaction">SqlClient.SqlTransaction</param> 
    ''' <param name="guidRecordID">Database field: [RecordID], Type: uniqueidentifier, Nullable: False</param>
    ''' <param name="intBranchID">Database field: [BranchID], Type: int, Nullable: True</param>
    ''' <param name="intAccountID">Database field: [AccountID], Type: int, Nullable: True</param>
    ''' <param name="strLocation">Database field: [Location], Type: nvarchar, Nullable: True</param>
    ''' <param name="intSaleManID">Database field: [SaleManID], Type: int, Nullable: True</param>
    ''' <param name="strWorkOrderNo">Database field: [WorkOrderNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strAssetNo">Database field: [AssetNo], Type: nvarchar, Nullable: True</param>
    ''' <param name="strSupplierCode">Database field: [SupplierCode], Type: nvarchar, Nullable: True</param>
    ''' <param name="dtDateEntered">Database field: [DateEntered], Type: datetime, Nullable: True</param>
    ''' <param name="intTransHID">Database field: [TransHID], Type: int, Nullable: True</param>
    ''' <param name="blnSynced">Database field: [Synced], Type: bit, Nullable: True</param>
    ''' <param name="blnExported">Database field: [Exported], Type: bit, Nullable: True</param>
    ''' <param name="blnIsRivetQuote">Database field: [IsRivetQuote], Type: bit, Nullable: False</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidRecordID As System.Guid, ByVal intBranchID As System.Nullable(Of Integer), ByVal intAccountID As System.Nullable(Of Integer), ByVal strLocation As String, ByVal intSaleManID As System.Nullable(Of Integer), ByVal strWorkOrderNo As String, ByVal strAssetNo As String, ByVal strSupplierCode As String, ByVal dtDateEntered As System.Nullable(Of DateTime), ByVal intTransHID As System.Nullable(Of Integer), ByVal blnSynced As System.Nullable(Of Boolean), ByVal blnExported As System.Nullable(Of Boolean), ByVal blnIsRivetQuote As Boolean)

        ' The most caller-controlled form: the caller supplies the connection, the transaction and
        ' the RecordID, and nothing is returned. The row is visible to other sessions only after
        ' the caller commits stTransaction. A rollback removes it, so the caller's key then names
        ' no stored row.
        Try
            ' Same statement as the other overloads.
            Const sSql As String = "INSERT INTO [EXI_Quotes] ([RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote]) VALUES (@RecordID, @BranchID, @AccountID, @Location, @SaleManID, @WorkOrderNo, @AssetNo, @SupplierCode, @DateEntered, @TransHID, @Synced, @Exported, @IsRivetQuote)"

            ' Connection and transaction are both set, so the command runs inside the caller's
            ' pending transaction.
            Using scCommand As New SqlClient.SqlCommand(sSql, scConnection, stTransaction)
                ' Bound unchanged; any key conflict is reported by the database and wrapped below.
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID

                ' An empty Nullable becomes DBNull.
                If (intBranchID.HasValue = False) Then
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = intBranchID
                End If

                If (intAccountID.HasValue = False) Then
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AccountID", SqlDbType.Int).Value = intAccountID
                End If

                ' Only a Nothing string becomes NULL.
                If (strLocation Is Nothing) Then
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Location", SqlDbType.NVarChar).Value = strLocation
                End If

                If (intSaleManID.HasValue = False) Then
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SaleManID", SqlDbType.Int).Value = intSaleManID
                End If

                If (strWorkOrderNo Is Nothing) Then
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@WorkOrderNo", SqlDbType.NVarChar).Value = strWorkOrderNo
                End If

                If (strAssetNo Is Nothing) Then
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@AssetNo", SqlDbType.NVarChar).Value = strAssetNo
                End If

                If (strSupplierCode Is Nothing) Then
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SupplierCode", SqlDbType.NVarChar).Value = strSupplierCode
                End If

                ' No value stores NULL; a column default is not used because the column is listed.
                If (dtDateEntered.HasValue = False) Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If

                If (intTransHID.HasValue = False) Then
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransHID", SqlDbType.Int).Value = intTransHID
                End If

                ' Synced is NULL when Nothing is passed.
                If (blnSynced.HasValue = False) Then
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Synced", SqlDbType.Bit).Value = blnSynced
                End If

                If (blnExported.HasValue = False) Then
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Exported", SqlDbType.Bit).Value = blnExported
                End If

                ' Always bound as 0 or 1.
                scCommand.Parameters.Add("@IsRivetQuote", SqlDbType.Bit).Value = blnIsRivetQuote

                ' Executes inside stTransaction; the row is not committed until the caller
                ' commits.
                scCommand.ExecuteNonQuery()
            End Using


        Catch ex As Threading.ThreadAbortException
            ' A thread abort passes through unchanged.
            Throw
        Catch ex As Exception
            ' Wrapped with InnerException kept; stTransaction is left open for the caller to roll
            ' back or commit.
            Throw New ApplicationException("clsDbEXI_Quotes.Insert: Error inserting record to table ""EXI_Quotes"": " + ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
