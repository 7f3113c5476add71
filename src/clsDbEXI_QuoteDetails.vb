' Writes rows of the EXI_QuoteDetails table in SQL Server through parameterized INSERT and UPDATE
' statements. The six Insert overloads vary on two points: who supplies the RecordID key (a new
' Guid made here and returned, or the caller's own), and who owns the connection (opened and
' closed per call from g_strConnectionString, a caller's open connection, or a caller's connection
' plus its SqlTransaction). In the Insert overloads and the full Update, each nullable or
' reference argument that is Nothing is sent as DBNull, so its column is stored as NULL. The two
' Update overloads find the row by RecordID; one rewrites all eight other columns, and the other
' rewrites only the columns named by the SqlParameters the caller builds. Every method rethrows
' ThreadAbortException untouched and wraps any other failure in an ApplicationException that names
' the method and table, with the original kept as InnerException.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbEXI_QuoteDetails


    ''' <summary>
    ''' Generates the row's key itself and opens a connection just for this insert, so the row is
    ''' not part of any caller's transaction; the returned RecordID is the only way the caller
    ''' learns which row was written.
    ''' </summary>
    Friend Shared Function Insert( _
        ByVal guidQuoteRecordID As System.Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As DateTime?, _
        ByVal intTransLID As Integer? _
    ) As System.Guid

        ' The Try covers building the SQL, opening the connection and executing, so a failed open
        ' and a rejected row both reach the same wrapping Catch at the end.
        Try
            ' The column list and the VALUES list must match in order and count, and each @name
            ' here needs a parameter added below; an @name left without a parameter makes the
            ' server reject the statement.
            Dim strSQL As String = _
                "INSERT INTO [EXI_QuoteDetails] ([RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID]) " & _
                "VALUES (@RecordID, @QuoteRecordID, @ServiceCode, @ProductID, @ItemCode, @Description, @Quantity, @DateEntered, @TransLID)"
            ' The key is made on the client before the insert so it can be returned without
            ' reading the row back; if the insert fails, the Return is skipped and this Guid is
            ' simply dropped.
            Dim uidRecordID As System.Guid = System.Guid.NewGuid

            'Insert to database
            Using scConnection As New SqlConnection(g_strConnectionString)
                ' Open sits inside the Using, so once it succeeds, any later exception still
                ' closes the connection through disposal.
                scConnection.Open()
                ' Parameters are matched to the SQL by name, not by position, so the order of the
                ' Add calls below need not follow the column list.
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = uidRecordID
                    ' Nothing is turned into DBNull.Value because SqlClient treats a parameter
                    ' whose Value is Nothing as not supplied, and the statement would fail;
                    ' DBNull.Value is what stores SQL NULL in the column.
                    If guidQuoteRecordID Is Nothing Then
                        scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        ' A Guid? that holds a value is boxed as its underlying Guid, so the
                        ' server receives an ordinary uniqueidentifier.
                        scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                    End If
                    If strServiceCode Is Nothing Then
                        scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' Only a Nothing reference becomes NULL; with no Size set, SqlClient sizes
                        ' the NVarChar parameter from the length of the string it is given.
                        scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                    End If
                    If intProductID Is Nothing Then
                        scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' Example: intProductID = 17 stores 17 in ProductID, while intProductID =
                        ' Nothing leaves ProductID NULL in the new row.
                        scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = intProductID
                    End If
                    If strItemCode Is Nothing Then
                        scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                    End If
                    If strDescription Is Nothing Then
                        scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = strDescription
                    End If
                    If intQuantity Is Nothing Then
                        scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' The quantity is passed through with no range or sign check in this
                        ' method, so zero or a negative count reaches the table as given.
                        scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
                    End If
                    If dtDateEntered Is Nothing Then
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' SqlDbType.DateTime only covers the years 1753 through 9999, so a value
                        ' such as DateTime.MinValue fails when the command runs and comes back as
                        ' the wrapped ApplicationException.
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If
                    If intTransLID Is Nothing Then
                        scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = intTransLID
                    End If
                    ' The affected-row count is not read; a row the server rejects shows up as a
                    ' SqlException rather than as a count, and that exception goes to the Catch
                    ' below.
                    scCommand.ExecuteNonQuery()
                End Using
                ' If ExecuteNonQuery throws, this line is skipped, yet End Using still disposes
                ' the connection, which closes it.
                scConnection.Close()
            End Using

            ' Reached only after ExecuteNonQuery has returned, so the caller never receives a key
            ' for a row that failed to insert.
            Return uidRecordID
        Catch ThreadAbortException As System.Threading.ThreadAbortException
            ' This Catch comes before the general one so that a thread abort leaves unchanged
            ' instead of being wrapped in an ApplicationException; placed below Catch ex As
            ' Exception, it would never be reached.
            Throw
        Catch ex As System.Exception
            ' The message gets the method and table as a prefix plus the original message, and ex
            ' is kept as InnerException so that details of a SqlException, such as its Number,
            ' remain reachable.
            Throw New System.ApplicationException("clsDbEXI_QuoteDetails.Insert: Error inserting record to table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Same statement and null handling as the first overload, but the row's key is the caller's
    ''' guidRecordID and nothing is returned, because the caller already holds the key it passed in.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal guidRecordID As System.Guid, _
        ByVal guidQuoteRecordID As System.Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As DateTime?, _
        ByVal intTransLID As Integer? _
    )

        Try
            ' This SQL text is repeated in all six Insert overloads; a column change has to be
            ' made in every copy, together with its parameter, or the overloads will write
            ' different columns.
            Dim strSQL As String = _
                "INSERT INTO [EXI_QuoteDetails] ([RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID]) " & _
                "VALUES (@RecordID, @QuoteRecordID, @ServiceCode, @ProductID, @ItemCode, @Description, @Quantity, @DateEntered, @TransLID)"

            'Insert to database
            Using scConnection As New SqlConnection(g_strConnectionString)
                ' A new connection is opened and closed around this one insert, so nothing here
                ' can be grouped with other statements in a transaction.
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The caller's key is sent as given; this method does not check that it is
                    ' new, so any uniqueness rule is left to the table itself.
                    scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                    If guidQuoteRecordID Is Nothing Then
                        scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                    End If
                    If strServiceCode Is Nothing Then
                        scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                    End If
                    If intProductID Is Nothing Then
                        scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = intProductID
                    End If
                    If strItemCode Is Nothing Then
                        scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                    End If
                    If strDescription Is Nothing Then
                        scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = strDescription
                    End If
                    If intQuantity Is Nothing Then
                        scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
                    End If
                    If dtDateEntered Is Nothing Then
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' Nothing here fills in the current time: a Nothing dtDateEntered stores
                        ' NULL, not a timestamp, so callers that want an entry date must pass one.
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If
                    If intTransLID Is Nothing Then
                        scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = intTransLID
                    End If
                    ' A failure here skips the Close below but still disposes the command and the
                    ' connection through the two End Using statements.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ThreadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbEXI_QuoteDetails.Insert: Error inserting record to table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Runs on the caller's connection, which must already be open because this overload neither
    ''' opens nor closes it; only the command is disposed here, so one connection can serve many
    ''' calls.
    ''' </summary>
    Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal guidQuoteRecordID As System.Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As DateTime?, _
        ByVal intTransLID As Integer? _
    ) As System.Guid

        Try
            Dim strSQL As String = _
                "INSERT INTO [EXI_QuoteDetails] ([RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID]) " & _
                "VALUES (@RecordID, @QuoteRecordID, @ServiceCode, @ProductID, @ItemCode, @Description, @Quantity, @DateEntered, @TransLID)"
            ' Generated the same way as in the first overload, and returned only if the insert on
            ' the caller's connection succeeds.
            Dim uidRecordID As System.Guid = System.Guid.NewGuid

            'Insert to database
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The command is built without a Transaction, so if scConnection has a pending
                ' SqlTransaction, SqlClient refuses to run it; the overloads taking stTransaction
                ' exist for that case.
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = uidRecordID
                If guidQuoteRecordID Is Nothing Then
                    scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                End If
                If strServiceCode Is Nothing Then
                    scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                End If
                If intProductID Is Nothing Then
                    scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = intProductID
                End If
                If strItemCode Is Nothing Then
                    scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                End If
                If strDescription Is Nothing Then
                    scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = strDescription
                End If
                If intQuantity Is Nothing Then
                    scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
                End If
                If dtDateEntered Is Nothing Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                If intTransLID Is Nothing Then
                    scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = intTransLID
                End If
                ' If scConnection is closed, ExecuteNonQuery throws InvalidOperationException,
                ' which the Catch below wraps like any other failure while leaving the
                ' connection's state to the caller.
                scCommand.ExecuteNonQuery()
            End Using

            ' The connection stays open after return; closing or reusing it is the caller's job.
            Return uidRecordID
        Catch ThreadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbEXI_QuoteDetails.Insert: Error inserting record to table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Caller's key on the caller's open connection: the combination for a key chosen ahead of time
    ''' when several statements share one connection outside a transaction.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal guidRecordID As System.Guid, _
        ByVal guidQuoteRecordID As System.Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As DateTime?, _
        ByVal intTransLID As Integer? _
    )

        Try
            Dim strSQL As String = _
                "INSERT INTO [EXI_QuoteDetails] ([RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID]) " & _
                "VALUES (@RecordID, @QuoteRecordID, @ServiceCode, @ProductID, @ItemCode, @Description, @Quantity, @DateEntered, @TransLID)"

            'Insert to database
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' guidRecordID goes in unchanged; with a key that already exists, the outcome
                ' depends on the table's constraints, not on this code.
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                If guidQuoteRecordID Is Nothing Then
                    scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                End If
                If strServiceCode Is Nothing Then
                    scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                End If
                If intProductID Is Nothing Then
                    scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = intProductID
                End If
                If strItemCode Is Nothing Then
                    scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                End If
                If strDescription Is Nothing Then
                    scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = strDescription
                End If
                If intQuantity Is Nothing Then
                    scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
                End If
                If dtDateEntered Is Nothing Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                If intTransLID Is Nothing Then
                    scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = intTransLID
                End If
                ' Nothing is returned, so a caller that needs the key keeps its own guidRecordID;
                ' errors still arrive as the wrapped ApplicationException.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ThreadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbEXI_QuoteDetails.Insert: Error inserting record to table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Enlists the insert in stTransaction, so the row becomes permanent only when the caller
    ''' commits and disappears on rollback; stTransaction must belong to scConnection, which must be
    ''' open, or SqlClient refuses to run the command.
    ''' </summary>
    Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidQuoteRecordID As System.Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As DateTime?, _
        ByVal intTransLID As Integer? _
    ) As System.Guid

        Try
            Dim strSQL As String = _
                "INSERT INTO [EXI_QuoteDetails] ([RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID]) " & _
                "VALUES (@RecordID, @QuoteRecordID, @ServiceCode, @ProductID, @ItemCode, @Description, @Quantity, @DateEntered, @TransLID)"
            ' Made before execution, so the caller gets the key even though the row may still be
            ' rolled back later with the transaction.
            Dim uidRecordID As System.Guid = System.Guid.NewGuid

            'Insert to database
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = uidRecordID
                If guidQuoteRecordID Is Nothing Then
                    scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                End If
                If strServiceCode Is Nothing Then
                    scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                End If
                If intProductID Is Nothing Then
                    scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = intProductID
                End If
                If strItemCode Is Nothing Then
                    scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                End If
                If strDescription Is Nothing Then
                    scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = strDescription
                End If
                If intQuantity Is Nothing Then
                    scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
                End If
                If dtDateEntered Is Nothing Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                If intTransLID Is Nothing Then
                    scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = intTransLID
                End If
                ' On failure nothing here commits or rolls back; the transaction is left for the
                ' caller to end after it catches the wrapped exception.
                scCommand.ExecuteNonQuery()
            End Using

            ' Example: a caller that inserts two detail rows through this overload and then rolls
            ' back leaves no rows in the table, yet still holds both returned Guids, which then
            ' name no stored row.
            Return uidRecordID
        Catch ThreadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbEXI_QuoteDetails.Insert: Error inserting record to table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' The transactional form with a caller-chosen key: the row is written under guidRecordID
    ''' inside stTransaction, and nothing is returned.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidRecordID As System.Guid, _
        ByVal guidQuoteRecordID As System.Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As DateTime?, _
        ByVal intTransLID As Integer? _
    )

        Try
            Dim strSQL As String = _
                "INSERT INTO [EXI_QuoteDetails] ([RecordID], [QuoteRecordID], [ServiceCode], [ProductID], [ItemCode], [Description], [Quantity], [DateEntered], [TransLID]) " & _
                "VALUES (@RecordID, @QuoteRecordID, @ServiceCode, @ProductID, @ItemCode, @Description, @Quantity, @DateEntered, @TransLID)"

            'Insert to database
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The key is tied to the transaction's outcome: after a rollback, no row from this
                ' call carries guidRecordID.
                scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                If guidQuoteRecordID Is Nothing Then
                    scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                End If
                If strServiceCode Is Nothing Then
                    scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                End If
                If intProductID Is Nothing Then
                    scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = intProductID
                End If
                If strItemCode Is Nothing Then
                    scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                End If
                If strDescription Is Nothing Then
                    scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = strDescription
                End If
                If intQuantity Is Nothing Then
                    scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
                End If
                If dtDateEntered Is Nothing Then
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                If intTransLID Is Nothing Then
                    scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = intTransLID
                End If
                ' Runs within stTransaction on scConnection; neither is committed, rolled back or
                ' closed here.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ThreadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbEXI_QuoteDetails.Insert: Error inserting record to table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Overwrites all eight non-key columns of the row with RecordID = guidRecordID; any argument
    ''' passed as Nothing sets its column to NULL, so a caller changing one field must pass the
    ''' current values of all the others.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal guidRecordID As System.Guid, _
        ByVal guidQuoteRecordID As System.Guid?, _
        ByVal strServiceCode As String, _
        ByVal intProductID As Integer?, _
        ByVal strItemCode As String, _
        ByVal strDescription As String, _
        ByVal intQuantity As Integer?, _
        ByVal dtDateEntered As DateTime?, _
        ByVal intTransLID As Integer? _
    )
        Try
            ' Only the WHERE clause uses @RecordID, so the key itself is never changed by this
            ' statement.
            Dim strSQL As String = _
                "UPDATE [EXI_QuoteDetails] " & _
                "SET [QuoteRecordID] = @QuoteRecordID, " & _
                "[ServiceCode] = @ServiceCode, " & _
                "[ProductID] = @ProductID, " & _
                "[ItemCode] = @ItemCode, " & _
                "[Description] = @Description, " & _
                "[Quantity] = @Quantity, " & _
                "[DateEntered] = @DateEntered, " & _
                "[TransLID] = @TransLID " & _
                "WHERE [RecordID] = @RecordID"

            ' Opens its own connection like the first Insert overload, so the update is not part
            ' of any caller transaction.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                    If guidQuoteRecordID Is Nothing Then
                        scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@QuoteRecordID", SqlDbType.UniqueIdentifier).Value = guidQuoteRecordID
                    End If
                    If strServiceCode Is Nothing Then
                        scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ServiceCode", SqlDbType.NVarChar).Value = strServiceCode
                    End If
                    If intProductID Is Nothing Then
                        scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = intProductID
                    End If
                    If strItemCode Is Nothing Then
                        scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemCode", SqlDbType.NVarChar).Value = strItemCode
                    End If
                    If strDescription Is Nothing Then
                        scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Description", SqlDbType.NVarChar).Value = strDescription
                    End If
                    If intQuantity Is Nothing Then
                        scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' Example: calling with intQuantity = 5 and every other optional argument
                        ' Nothing sets Quantity to 5 and sets QuoteRecordID, ServiceCode,
                        ' ProductID, ItemCode, Description, DateEntered and TransLID to NULL.
                        scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
                    End If
                    If dtDateEntered Is Nothing Then
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If
                    If intTransLID Is Nothing Then
                        scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TransLID", SqlDbType.Int).Value = intTransLID
                    End If
                    ' The row count is ignored: if no row has guidRecordID, nothing changes and no
                    ' error is raised, and every row whose RecordID matches is updated.
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch ThreadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbEXI_QuoteDetails.Update: Error updating record in table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Updates only the columns the caller names: each SqlParameter's name, less its '@', is used
    ''' as a column name and its Value as the new value, and columns not named keep what they hold.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal guidRecordID As System.Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
    )
        Dim strSQL As String
        ' Collects one "[Column] = @Column" fragment per parameter, in the order the parameters
        ' were passed.
        Dim listFields As New List(Of String)

        Try
            ' Names are checked before any connection is opened, so a bad name fails without
            ' touching the database; the ApplicationException thrown here is caught by the general
            ' Catch and comes out nested inside a second ApplicationException.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: a parameter named "@Quantity" yields "[Quantity] = @Quantity"; the
                ' column name is not checked against the table here, so an unknown name is
                ' rejected by the server as an invalid column.
                listFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Example: parameters "@Quantity" and "@Description" give UPDATE [EXI_QuoteDetails]
            ' SET [Quantity] = @Quantity, [Description] = @Description WHERE [RecordID] =
            ' @RecordID; with no parameters nothing follows SET, the server rejects the statement,
            ' and the error comes back wrapped.
            strSQL = "UPDATE [EXI_QuoteDetails] " & _
                "SET " & String.Join(", ", listFields.ToArray()) & " " & _
                "WHERE [RecordID] = @RecordID"

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Added first, to serve the WHERE clause built above.
                    scCommand.Parameters.Add("@RecordID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                    ' The caller's own SqlParameter objects are attached, so their type, size and
                    ' value are used as built; SqlClient refuses a parameter already held by
                    ' another command's collection, and one whose Value is Nothing counts as not
                    ' supplied, so pass DBNull.Value to clear a column.
                    scCommand.Parameters.AddRange(aspParams)
                    ' As with the full Update, a RecordID that matches no row changes nothing and
                    ' raises no error.
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch ThreadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' Wraps every failure from the loop, the open or the execute in the same Update
            ' message used by the other overload, keeping ex as InnerException.
            Throw New System.ApplicationException("clsDbEXI_QuoteDetails.Update: Error updating record in table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Sub

End Class
