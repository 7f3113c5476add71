' Reads, deletes and updates rows of the PRODDTL SQL Server table through shared methods that
' build a SQL string, run it and either fill a new clsDsPRODDTL or change rows. Every method but
' the parameterless Delete runs on a connection the caller supplies, and most also take the
' caller's transaction; that Delete opens its own connection. The query methods share one fixed
' column list and turn each SqlParameter's name into a WHERE condition, so callers filter by
' naming parameters after columns. The Like variants compare string values with LIKE, and the Sort
' variants append an ORDER BY that is checked against a pattern first. Failures come back as
' ApplicationException carrying the method name and the original error, while the read and delete
' methods let thread aborts pass through unchanged.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbPRODDTL

    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        Try
            Dim strSQL As String
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter

            ' Assemble the query
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2]" & _
                ", [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM]" & _
                ", [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD]" & _
                ", [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4]" & _
                ", [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE]" & _
                ", [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                ' A name without the leading @ is rejected before any SQL runs, because the same
                ' name serves both as the column reference and as the placeholder.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes the @ to get the column. With @BRANCH_ID and @ITEM_CODE, the Join
                ' below produces WHERE [BRANCH_ID] = @BRANCH_ID AND [ITEM_CODE] = @ITEM_CODE.
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's SqlParameter objects join this command's collection, and a
                ' parameter already held by another command's collection cannot be added again, so
                ' each call needs its own parameter instances.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsPRODDTL
                    ' Fill opens the connection if it is closed and leaves it in the state it
                    ' found it. It loads the rows into the dataset's table named PRODDTL, and that
                    ' name must match the table the typed dataset defines.
                    sdaAdapter.Fill(GetDataSet, "PRODDTL")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as is, so that a thread abort is not turned into an ApplicationException by
            ' the general handler below.
            Throw
        Catch ex As Exception
            ' Any other failure, such as a bad column name or a closed transaction, is wrapped
            ' with the original error kept as InnerException, so the SQL Server message survives.
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Uses the same equality filter as GetDataSet, plus an optional ORDER BY. If strOrderBy is
    ''' Nothing, empty or blank, no clause is added and the server chooses the order. "[BRANCH_ID],
    ''' ITEM_CODE DESC" appends " ORDER BY [BRANCH_ID], ITEM_CODE DESC" after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        Try
            Dim strSQL As String
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter

            ' Assemble the query
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2]" & _
                ", [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM]" & _
                ", [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD]" & _
                ", [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4]" & _
                ", [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE]" & _
                ", [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If
            ' A sort expression cannot be passed as a parameter, so it may contain only column
            ' names separated by commas, each optionally followed by ASC or DESC, e.g.
            ' "[BRANCH_ID], ITEM_CODE DESC". Quotes, semicolons, dashes, parentheses and other
            ' words are rejected before any command is built.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' A blank string still matches the pattern above, so this test is what keeps a bare "
            ' ORDER BY " off the statement. The clause comes after WHERE, as SQL requires.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsPRODDTL
                    sdaAdapter.Fill(GetDataSetSort, "PRODDTL")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Function
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        Try
            Dim strSQL As String
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter

            ' Assemble the query
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2]" & _
                ", [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM]" & _
                ", [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD]" & _
                ", [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4]" & _
                ", [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE]" & _
                ", [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TypeOf is False when Value is Nothing, so an unset parameter, like a DBNull or a
                ' numeric one, takes the equality branch.
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLike = New clsDsPRODDTL
                    sdaAdapter.Fill(GetDataSetLike, "PRODDTL")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Function
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        Try
            Dim strSQL As String
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter

            ' Assemble the query
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2]" & _
                ", [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM]" & _
                ", [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD]" & _
                ", [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4]" & _
                ", [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE]" & _
                ", [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If
            ' This is the same sort pattern as in GetDataSetSort. It is checked before any command
            ' exists, so a rejected sort expression never reaches the server.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLikeSort = New clsDsPRODDTL
                    sdaAdapter.Fill(GetDataSetLikeSort, "PRODDTL")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns every row of PRODDTL, with no filter and no ordering, into a new clsDsPRODDTL. It
    ''' runs in the caller's transaction, so rows that transaction has not yet committed are
    ''' visible.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDsPRODDTL
        Try
            Dim strSQL As String

            ' Assemble the query
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2]" & _
                ", [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM]" & _
                ", [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD]" & _
                ", [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4]" & _
                ", [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE]" & _
                ", [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecord = New clsDsPRODDTL
                    sdaAdapter.Fill(GetRecord, "PRODDTL")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Builds the same query and equality filter as GetDataSet. Several rows can come back when the
    ''' parameters do not identify a single record, and with no parameters the result is the whole
    ''' table, as in the overload above.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        Try
            Dim strSQL As String
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter

            ' Assemble the query
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2]" & _
                ", [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM]" & _
                ", [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD]" & _
                ", [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4]" & _
                ", [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE]" & _
                ", [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecord = New clsDsPRODDTL
                    sdaAdapter.Fill(GetRecord, "PRODDTL")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Uses the LIKE-for-strings filter of GetDataSetLike, without sorting. A wildcard value can
    ''' therefore return many rows, and callers read the match or matches from the PRODDTL table of
    ''' the result.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        Try
            Dim strSQL As String
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter

            ' Assemble the query
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2]" & _
                ", [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM]" & _
                ", [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD]" & _
                ", [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4]" & _
                ", [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE]" & _
                ", [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecordLike = New clsDsPRODDTL
                    sdaAdapter.Fill(GetRecordLike, "PRODDTL")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Removes every row of PRODDTL, since the statement has no WHERE. It uses a connection it
    ''' opens itself from mdlDeclaration.g_strConnectionString, so the delete runs outside any
    ''' transaction a caller holds.
    ''' </summary>
    Friend Shared Sub Delete()
        Try
            Dim strSQL As String = "DELETE FROM [PRODDTL]"

            Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.Delete: Error deleting data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Removes every row through the caller's connection, which must already be open, because
    ''' ExecuteNonQuery does not open it the way Fill does. If the connection has a pending local
    ''' transaction, the command fails for not being enlisted in it, so use the overload that takes
    ''' the transaction.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection)
        Try
            Dim strSQL As String = "DELETE FROM [PRODDTL]"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.Delete: Error deleting data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Removes every row within the caller's transaction, so rolling that transaction back restores
    ''' the rows.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction)
        Try
            Dim strSQL As String = "DELETE FROM [PRODDTL]"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.Delete: Error deleting data from table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Sub
#Region " UpdateProductDetail() "
    Friend Shared Sub UpdateProductDetail(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intRecNum As Integer, _
            ByVal ParamArray aspParams() As SqlParameter)

        Dim strSQL As String
        Dim lstrSet As New List(Of String)

        ' Validate the input parameters
        Try
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TrimStart strips only the leading @ characters. The rest is written into the SET
                ' list as a column name, so each parameter must be named after a PRODDTL column.
                lstrSet.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Assemble the update statement
            strSQL = "UPDATE [PRODDTL] SET " & String.Join(", ", lstrSet.ToArray) & " WHERE RECNUM=@RECNUM"

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                ' @RECNUM is added here, so callers must not pass a parameter of that name
                ' themselves, or the command would hold it twice.
                cmd.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRecNum
                cmd.Parameters.AddRange(aspParams)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Every failure, including a rejected statement or an invalid parameter name, surfaces
            ' as an ApplicationException naming this method, with the original error kept as
            ' InnerException.
            Throw New ApplicationException("clsDbPRODDTL.UpdateProductDetail: Error updating record in table ""PRODDTL"": " _
                    & ex.Message, ex)
        End Try

    End Sub
#End Region

End Class
