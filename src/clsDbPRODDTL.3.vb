' Reads and updates rows of the PRODDTL table through SqlClient. The update methods run on a
' connection and transaction the caller supplies, while the read methods open and close their own
' connection from g_strConnectionString. The ParamArray overloads build their SET or WHERE lists
' from parameter names, so each parameter must be named after a column with a leading '@', and
' that same object then carries the value. Single-row reads fill a clsDtPRODDTL and return its
' first row as clsDrPRODDTL, while table reads return the filled table itself. Every method
' rethrows ThreadAbortException unchanged and wraps any other failure in an ApplicationException
' that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbPRODDTL

    ''' <summary>
    ''' Overwrites every column of the row whose RECNUM equals intRECNUM, using the caller's
    ''' connection and transaction. The connection must already be open, and stTransaction must
    ''' belong to it or be Nothing. RECNUM itself is only matched, never set. The affected-row count
    ''' is discarded, so a RECNUM that matches no row completes without error and changes nothing.
    ''' Because all columns are written, a caller that changes one field must first read the row and
    ''' pass back all its other values.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                         ByVal intRECNUM As Integer, _
                         ByVal intCOMPANY_ID As Integer, _
                         ByVal intBRANCH_ID As Integer, _
                         ByVal intID As Integer, _
                         ByVal intPRODUCT_ID As Integer, _
                         ByVal strITEM_CODE As String, _
                         ByVal strLOCATION1 As String, _
                         ByVal strLOCATION2 As String, _
                         ByVal decRETAIL_PRICE As Decimal, _
                         ByVal decAVERAGE_COST As Decimal, _
                         ByVal decLAST_COST As Decimal, _
                         ByVal decCURRENT_COST As Decimal, _
                         ByVal strDONT_REORDER As String, _
                         ByVal bytWEEKS_COVER As Byte, _
                         ByVal intMAXIMUM As Integer, _
                         ByVal intMINIMUM As Integer, _
                         ByVal dtLAST_PRICE_UPD As DateTime, _
                         ByVal decQTY_ON_HAND As Decimal, _
                         ByVal decQTY_IN_KITS As Decimal, _
                         ByVal decQTY_ON_ORDER As Decimal, _
                         ByVal decQTY_RESERVED As Decimal, _
                         ByVal decQTY_PRE_SOLD As Decimal, _
                         ByVal decQTY_ON_LAYBY As Decimal, _
                         ByVal decQTY_DEL_DOCKET As Decimal, _
                         ByVal decQTY_STOCKTAKE As Decimal, _
                         ByVal strSTAKE_COUNTED As String, _
                         ByVal decPRICE2 As Decimal, _
                         ByVal decPRICE3 As Decimal, _
                         ByVal decPRICE4 As Decimal, _
                         ByVal decCOST2 As Decimal, _
                         ByVal decCOST3 As Decimal, _
                         ByVal decSTOCKORDERCOST As Decimal, _
                         ByVal decQTY_RETURNED As Decimal, _
                         ByVal decQTY_BACKORDER As Decimal, _
                         ByVal decQTY_BO_PEND As Decimal, _
                         ByVal strINACTIVE As String, _
                         ByVal dtDT_LASTUPDATED As DateTime, _
                         ByVal dtLAST_COST_UPD As DateTime, _
                         ByVal decPRICE5 As Decimal, _
                         ByVal decPRICE6 As Decimal, _
                         ByVal decPRICE7 As Decimal, _
                         ByVal intSYNC_TOKEN As Nullable(Of Integer), _
                         ByVal intSYNC_NEW_REC As Nullable(Of Integer))

        Try

            Dim strSQL As String = "UPDATE [PRODDTL] SET " & _
                    "[COMPANY_ID] = @COMPANY_ID, " & _
                    "[BRANCH_ID] = @BRANCH_ID, " & _
                    "[ID] = @ID, " & _
                    "[PRODUCT_ID] = @PRODUCT_ID, " & _
                    "[ITEM_CODE] = @ITEM_CODE, " & _
                    "[LOCATION1] = @LOCATION1, " & _
                    "[LOCATION2] = @LOCATION2, " & _
                    "[RETAIL_PRICE] = @RETAIL_PRICE, " & _
                    "[AVERAGE_COST] = @AVERAGE_COST, " & _
                    "[LAST_COST] = @LAST_COST, " & _
                    "[CURRENT_COST] = @CURRENT_COST, " & _
                    "[DONT_REORDER] = @DONT_REORDER, " & _
                    "[WEEKS_COVER] = @WEEKS_COVER, " & _
                    "[MAXIMUM] = @MAXIMUM, " & _
                    "[MINIMUM] = @MINIMUM, " & _
                    "[LAST_PRICE_UPD] = @LAST_PRICE_UPD, " & _
                    "[QTY_ON_HAND] = @QTY_ON_HAND, " & _
                    "[QTY_IN_KITS] = @QTY_IN_KITS, " & _
                    "[QTY_ON_ORDER] = @QTY_ON_ORDER, " & _
                    "[QTY_RESERVED] = @QTY_RESERVED, " & _
                    "[QTY_PRE_SOLD] = @QTY_PRE_SOLD, " & _
                    "[QTY_ON_LAYBY] = @QTY_ON_LAYBY, " & _
                    "[QTY_DEL_DOCKET] = @QTY_DEL_DOCKET, " & _
                    "[QTY_STOCKTAKE] = @QTY_STOCKTAKE, " & _
                    "[STAKE_COUNTED] = @STAKE_COUNTED, " & _
                    "[PRICE2] = @PRICE2, " & _
                    "[PRICE3] = @PRICE3, " & _
                    "[PRICE4] = @PRICE4, " & _
                    "[COST2] = @COST2, " & _
                    "[COST3] = @COST3, " & _
                    "[STOCKORDERCOST] = @STOCKORDERCOST, " & _
                    "[QTY_RETURNED] = @QTY_RETURNED, " & _
                    "[QTY_BACKORDER] = @QTY_BACKORDER, " & _
                    "[QTY_BO_PEND] = @QTY_BO_PEND, " & _
                    "[INACTIVE] = @INACTIVE, " & _
                    "[DT_LASTUPDATED] = @DT_LASTUPDATED, " & _
                    "[LAST_COST_UPD] = @LAST_COST_UPD, " & _
                    "[PRICE5] = @PRICE5, " & _
                    "[PRICE6] = @PRICE6, " & _
                    "[PRICE7] = @PRICE7, " & _
                    "[SYNC_TOKEN] = @SYNC_TOKEN, " & _
                    "[SYNC_NEW_REC] = @SYNC_NEW_REC WHERE [RECNUM] = @RECNUM" & _
                    ""

            ' SqlClient binds parameters by name, so the order in which they are added below need
            ' not follow the order of the SET list.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                ' Char parameters get no explicit size, so SqlClient takes the length from each
                ' string value. A string argument of Nothing leaves the parameter value null,
                ' which SqlClient treats as not supplied, so the server rejects the statement and
                ' the error comes back wrapped.
                scCommand.Parameters.Add("@ITEM_CODE", SqlDbType.Char).Value = strITEM_CODE
                scCommand.Parameters.Add("@LOCATION1", SqlDbType.Char).Value = strLOCATION1
                scCommand.Parameters.Add("@LOCATION2", SqlDbType.Char).Value = strLOCATION2
                scCommand.Parameters.Add("@RETAIL_PRICE", SqlDbType.Decimal).Value = decRETAIL_PRICE
                scCommand.Parameters.Add("@AVERAGE_COST", SqlDbType.Decimal).Value = decAVERAGE_COST
                scCommand.Parameters.Add("@LAST_COST", SqlDbType.Decimal).Value = decLAST_COST
                scCommand.Parameters.Add("@CURRENT_COST", SqlDbType.Decimal).Value = decCURRENT_COST
                scCommand.Parameters.Add("@DONT_REORDER", SqlDbType.Char).Value = strDONT_REORDER
                ' WEEKS_COVER travels as a Byte mapped to TinyInt, so it can only hold 0 to 255; a
                ' larger number already fails when the caller converts it to Byte, before this
                ' method runs.
                scCommand.Parameters.Add("@WEEKS_COVER", SqlDbType.TinyInt).Value = bytWEEKS_COVER
                scCommand.Parameters.Add("@MAXIMUM", SqlDbType.Int).Value = intMAXIMUM
                scCommand.Parameters.Add("@MINIMUM", SqlDbType.Int).Value = intMINIMUM
                ' DateTime parameters use SqlDbType.DateTime, whose accepted range starts well
                ' above DateTime.MinValue, so passing an unset DateTime makes execution fail and
                ' the error is reported wrapped.
                scCommand.Parameters.Add("@LAST_PRICE_UPD", SqlDbType.DateTime).Value = dtLAST_PRICE_UPD
                scCommand.Parameters.Add("@QTY_ON_HAND", SqlDbType.Decimal).Value = decQTY_ON_HAND
                scCommand.Parameters.Add("@QTY_IN_KITS", SqlDbType.Decimal).Value = decQTY_IN_KITS
                scCommand.Parameters.Add("@QTY_ON_ORDER", SqlDbType.Decimal).Value = decQTY_ON_ORDER
                scCommand.Parameters.Add("@QTY_RESERVED", SqlDbType.Decimal).Value = decQTY_RESERVED
                scCommand.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                scCommand.Parameters.Add("@QTY_ON_LAYBY", SqlDbType.Decimal).Value = decQTY_ON_LAYBY
                scCommand.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                scCommand.Parameters.Add("@QTY_STOCKTAKE", SqlDbType.Decimal).Value = decQTY_STOCKTAKE
                scCommand.Parameters.Add("@STAKE_COUNTED", SqlDbType.Char).Value = strSTAKE_COUNTED
                scCommand.Parameters.Add("@PRICE2", SqlDbType.Decimal).Value = decPRICE2
                scCommand.Parameters.Add("@PRICE3", SqlDbType.Decimal).Value = decPRICE3
                scCommand.Parameters.Add("@PRICE4", SqlDbType.Decimal).Value = decPRICE4
                scCommand.Parameters.Add("@COST2", SqlDbType.Decimal).Value = decCOST2
                scCommand.Parameters.Add("@COST3", SqlDbType.Decimal).Value = decCOST3
                scCommand.Parameters.Add("@STOCKORDERCOST", SqlDbType.Decimal).Value = decSTOCKORDERCOST
                scCommand.Parameters.Add("@QTY_RETURNED", SqlDbType.Decimal).Value = decQTY_RETURNED
                scCommand.Parameters.Add("@QTY_BACKORDER", SqlDbType.Decimal).Value = decQTY_BACKORDER
                scCommand.Parameters.Add("@QTY_BO_PEND", SqlDbType.Decimal).Value = decQTY_BO_PEND
                scCommand.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE
                scCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                scCommand.Parameters.Add("@LAST_COST_UPD", SqlDbType.DateTime).Value = dtLAST_COST_UPD
                scCommand.Parameters.Add("@PRICE5", SqlDbType.Decimal).Value = decPRICE5
                scCommand.Parameters.Add("@PRICE6", SqlDbType.Decimal).Value = decPRICE6
                scCommand.Parameters.Add("@PRICE7", SqlDbType.Decimal).Value = decPRICE7
                ' A Nullable with no value becomes DBNull, so the column is set to NULL; a
                ' Nullable holding a value boxes to the plain Integer, so 7 is sent as 7.
                If intSYNC_TOKEN Is Nothing Then
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                If intSYNC_NEW_REC Is Nothing Then
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If
                scCommand.ExecuteNonQuery()

            End Using

        Catch de As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as is so that an aborting thread is not reported as
            ' a database error; the runtime would raise it again at the end of the Catch in any
            ' case.
            Throw
        Catch ex As Exception
            ' The new message is the method prefix followed by the original message, and the
            ' original stays as InnerException, so SqlException details such as the error number
            ' remain reachable.
            Throw New System.ApplicationException("clsDbPRODDTL.Update: Error updating record in table ""PRODDTL"": " & ex.Message, ex)
        End Try

    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim strSQL As String
        ' Collects one "[column] = @column" entry for each parameter except @RECNUM; the entries
        ' are later joined with commas into the SET list.
        Dim aslstAssignments As New List(Of String)

        Try

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The name check throws inside the Try, so it is wrapped as well. A parameter
                ' named "QTY" surfaces as the Update prefix followed by "Parameter name missing
                ' leading '@'. Parameter: QTY".
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' @RECNUM is kept out of SET because it only selects the row in the WHERE clause,
                ' so the key is never rewritten. TrimStart removes every leading '@', so "@@X"
                ' would also map to column X.
                If spParam.ParameterName <> "@RECNUM" Then aslstAssignments.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters the SET list is empty and the server rejects it.
            ' That error also comes back wrapped.
            strSQL = "UPDATE [PRODDTL] SET " & String.Join(", ", aslstAssignments.ToArray()) & " WHERE [RECNUM] = @RECNUM"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' All parameters, @RECNUM included, are attached to the command as given, so their
                ' SqlDbType and Value must already be set by the caller. A name given twice puts
                ' its column twice in SET, and the server rejects that statement.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch de As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbPRODDTL.Update: Error updating record in table ""PRODDTL"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Selects all PRODDTL rows with no filter and returns only the first one, or Nothing when the
    ''' table is empty. The query sets no ORDER BY, so the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrPRODDTL

        Dim drPRODDTL As clsDrPRODDTL = Nothing
        Try

            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], " & _
                "[CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
                "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
                "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]" & _
                ""

            ' Each read opens its own connection from g_strConnectionString, so it runs outside
            ' any transaction a caller holds for Update and does not take part in it.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtPRODDTL As New clsDtPRODDTL
                            ' Fill loads every returned row into the typed table, even though only
                            ' the first one is used.
                            sdaDataAdapter.Fill(dtPRODDTL)
                            If dtPRODDTL.Rows.Count > 0 Then
                                ' The cast relies on clsDtPRODDTL creating its rows as
                                ' clsDrPRODDTL; the returned row stays linked to that table.
                                drPRODDTL = CType(dtPRODDTL.Rows(0), clsDrPRODDTL)
                            End If
                        End Using
                    End Using
                End Using
                ' Close covers the normal path; if an exception occurs, End Using still closes the
                ' connection.
                scConnection.Close()
            End Using

        Catch de As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
        End Try

        Return drPRODDTL

    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrPRODDTL

        Dim drPRODDTL As clsDrPRODDTL = Nothing
        Try

            Dim strSQL As String
            Dim aslstWhereClauseElements As New List(Of String)

            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], " & _
                "[CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
                "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
                "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]" & _
                ""

            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim strips '@' from both ends of the name to get the column. A parameter whose
                ' value is DBNull yields "[column] = NULL", which under the default ANSI_NULLS
                ' setting is never true, so it cannot find rows where that column is NULL.
                aslstWhereClauseElements.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If aslstWhereClauseElements.Count > 0 Then strSQL &= " WHERE " & Join(aslstWhereClauseElements.ToArray(), " AND ")

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The caller's parameter objects are attached directly, so the values sent are
                    ' whatever they hold when the query executes.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtPRODDTL As New clsDtPRODDTL
                            sdaDataAdapter.Fill(dtPRODDTL)
                            If dtPRODDTL.Rows.Count > 0 Then
                                drPRODDTL = CType(dtPRODDTL.Rows(0), clsDrPRODDTL)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch de As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
        End Try

        Return drPRODDTL

    End Function

    Friend Overloads Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrPRODDTL

        Dim drPRODDTL As clsDrPRODDTL = Nothing
        Try

            Dim strSQL As String
            Dim aslstWhereClauseElements As New List(Of String)

            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], " & _
                "[CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
                "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
                "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]" & _
                ""

            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice tests the runtime type of Value, not its SqlDbType, so a Char
                ' parameter whose value is DBNull falls to the equality branch.
                If TypeOf spParam.Value Is String Then
                    aslstWhereClauseElements.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aslstWhereClauseElements.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aslstWhereClauseElements.Count > 0 Then strSQL &= " WHERE " & Join(aslstWhereClauseElements.ToArray(), " AND ")

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtPRODDTL As New clsDtPRODDTL
                            sdaDataAdapter.Fill(dtPRODDTL)
                            If dtPRODDTL.Rows.Count > 0 Then
                                drPRODDTL = CType(dtPRODDTL.Rows(0), clsDrPRODDTL)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch de As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
        End Try

        Return drPRODDTL

    End Function

    ''' <summary>
    ''' Returns every row of PRODDTL, in no set order, in a new table the caller owns. It is an
    ''' empty table, never Nothing, when PRODDTL has no rows.
    ''' </summary>
    Friend Overloads Shared Function GetDataTable() As clsDtPRODDTL

        Dim dtPRODDTL As clsDtPRODDTL
        Try

            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], " & _
                "[CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
                "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
                "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]" & _
                ""

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' The table is created outside a Using because it is returned. If Fill
                        ' fails, the partly filled table is dropped and only the wrapped exception
                        ' reaches the caller.
                        dtPRODDTL = New clsDtPRODDTL
                        sdaDataAdapter.Fill(dtPRODDTL)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch de As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
        End Try

        Return dtPRODDTL

    End Function

    ''' <summary>
    ''' Returns all rows ordered by strOrderBy, which is placed into the SQL text as given. An empty
    ''' or Nothing clause passes the check and leaves out ORDER BY, so the rows are unsorted.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtPRODDTL

        Dim dtPRODDTL As clsDtPRODDTL
        Try

            ' The trailing space after [PRODDTL] keeps the sort clause apart from the table name,
            ' so "ID DESC" yields "... FROM [PRODDTL] ORDER BY ID DESC". The text is built before
            ' the check that follows, but nothing is sent to the server until the command
            ' executes, so the check still comes first.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], " & _
                "[CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
                "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
                "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL] " & _
                If(String.IsNullOrWhiteSpace(strOrderBy), "", "ORDER BY " & strOrderBy)

            ' Only column names, brackets, commas, periods and spaces may form the sort clause
            If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort clause: " & strOrderBy)

            ' The check accepts only a comma-separated list of names, each optionally bracketed or
            ' dotted and followed by ASC or DESC in any case. "[ITEM_CODE] desc, LOCATION1"
            ' passes, while quotes, semicolons, parentheses and operators fail it and are never
            ' sent. Only spaces count as padding, so a string of tabs, which IsNullOrWhiteSpace
            ' treats as blank, still fails the check and raises the wrapped error.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dtPRODDTL = New clsDtPRODDTL
                        sdaDataAdapter.Fill(dtPRODDTL)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch de As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
        End Try

        Return dtPRODDTL

    End Function

    Friend Overloads Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtPRODDTL

        Dim dtPRODDTL As clsDtPRODDTL
        Try

            Dim strSQL As String
            Dim aslstWhereClauseElements As New List(Of String)

            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], " & _
                "[CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
                "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], " & _
                "[QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]" & _
                ""

            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' As in GetDataRow, the column is the parameter name with '@' trimmed from both
                ' ends, and a DBNull value never matches under the default ANSI_NULLS setting.
                aslstWhereClauseElements.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If aslstWhereClauseElements.Count > 0 Then strSQL &= " WHERE " & Join(aslstWhereClauseElements.ToArray(), " AND ")

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The caller's parameter objects are attached directly, so the values sent are
                    ' those they hold when Fill executes the query.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dtPRODDTL = New clsDtPRODDTL
                        sdaDataAdapter.Fill(dtPRODDTL)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch de As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)
        End Try

        Return dtPRODDTL

    End Function

End Class
