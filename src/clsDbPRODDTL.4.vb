' Reads rows of the PRODDTL table into typed DataTable or DataSet results, each function building
' its own SELECT over the same fixed column list. Functions that take SqlParameter values turn
' each one into a condition on the column of the same name, joined with AND; the Like variants
' test string values with LIKE instead of equality. Sort variants check the caller's ORDER BY text
' against a pattern before appending it after any WHERE clause. Each call opens its own connection
' from g_strConnectionString, fills the result through a SqlDataAdapter and lets the Using blocks
' dispose everything. Errors other than thread aborts reach the caller wrapped in
' ApplicationException, with the original as the inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbPRODDTL

    ''' <summary>
    ''' Returns the rows whose columns equal every given parameter, in the order named by
    ''' strOrderBy. An empty parameter list gives no WHERE clause and so the whole table. A Nothing
    ''' or blank strOrderBy adds no ORDER BY, which leaves the row order up to the server.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODDTL

        Try
            Dim lstrConds As New List(Of String)
            ' This column list is repeated word for word in each function of this class, so a
            ' column added to or removed from the result must be changed in every copy.
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            For Each lspParam As SqlParameter In aspParams
                ' The exception thrown here is inside the Try, so the Catch below wraps it. The
                ' caller then sees "clsDbPRODDTL.GetDataTable: Error retrieving data from table
                ' "PRODDTL": Parameter name missing leading '@'..." with this exception as the
                ' inner one.
                If (Not lspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If

                ' The parameter name doubles as the column name: Trim strips '@' from both ends,
                ' so "@ITEM_CODE" becomes "[ITEM_CODE] = @ITEM_CODE". A name that doesn't match a
                ' column fails only when the query runs.
                lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & lspParam.ParameterName)
            Next

            ' With @COMPANY_ID and @BRANCH_ID passed, this appends " WHERE [COMPANY_ID] =
            ' @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID", so a row must satisfy every condition.
            If (lstrConds.Count > 0) Then lstrSQL &= " WHERE " & Join(lstrConds.ToArray, " AND ")

            ' The pattern admits only column names separated by commas, each optionally followed
            ' by ASC or DESC, e.g. "[ITEM_CODE] DESC, [ID]". Quotes, semicolons, dashes,
            ' parentheses and other words are rejected, because this text is joined into the SQL
            ' rather than passed as a parameter.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' ORDER BY is appended only after the WHERE clause is complete, because SQL requires
            ' it to come last. An empty or all-space string passes the pattern above but is
            ' skipped here.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then lstrSQL &= " ORDER BY " & strOrderBy

            ' Each call uses its own connection. Leaving the Using block, whether through the
            ' Return or an exception, disposes the adapter, the command and the connection in
            ' turn.
            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    ' Binding the caller's parameters here fills the @names used in the WHERE
                    ' text. A SqlParameter can belong to only one parameter collection at a time,
                    ' so an instance still held by another command makes this line throw.
                    lcmdMain.Parameters.AddRange(aspParams)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDtPRODDTL

                        ' Fill runs the query and adds one row to the typed table for each result
                        ' row. The connection is already open, so Fill leaves it open until the
                        ' Using block ends.
                        ldaMain.Fill(CType(ldt, DataTable))

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it keeps its own type instead of being
            ' wrapped like other errors.
            Throw

        Catch ex As Exception
            ' Every other failure, including the validation errors thrown above, is wrapped here
            ' with the original kept as InnerException. Callers that need the underlying
            ' SqlException must look there.
            Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Filters like the function above but with no sort: string-valued parameters are pattern
    ''' matches and all other values must be equal.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODDTL

        Try
            Dim lstrConds As New List(Of String)
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            For Each lspParam As SqlParameter In aspParams
                If (Not lspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If

                ' The choice depends only on the runtime type of Value. Wildcards must already be
                ' in the value: "AB%" for @ITEM_CODE gives "[ITEM_CODE] LIKE @ITEM_CODE" and
                ' matches codes starting with AB, while "AB" with no wildcard matches only the
                ' text AB.
                If (TypeOf lspParam.Value Is String) Then
                    lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & lspParam.ParameterName)
                End If
            Next

            If (lstrConds.Count > 0) Then lstrSQL &= " WHERE " & Join(lstrConds.ToArray, " AND ")

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    lcmdMain.Parameters.AddRange(aspParams)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDtPRODDTL

                        ldaMain.Fill(CType(ldt, DataTable))

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equality filter of the function above with the validated ORDER BY. The
    ''' WHERE clause is built first so the order clause can follow it.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODDTL

        Try
            Dim lstrConds As New List(Of String)
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            For Each lspParam As SqlParameter In aspParams
                If (Not lspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If

                If (TypeOf lspParam.Value Is String) Then
                    lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & lspParam.ParameterName)
                End If
            Next

            If (lstrConds.Count > 0) Then lstrSQL &= " WHERE " & Join(lstrConds.ToArray, " AND ")

            ' The pattern accepts "ITEM_CODE, RETAIL_PRICE desc" and "PRODDTL.[ID] ASC", because
            ' the match ignores case. It rejects "LEN(ITEM_CODE)". It does not check that the
            ' names are real columns, so an unknown column fails at execution and is wrapped by
            ' the Catch below.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            If Not String.IsNullOrWhiteSpace(strOrderBy) Then lstrSQL &= " ORDER BY " & strOrderBy

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    lcmdMain.Parameters.AddRange(aspParams)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDtPRODDTL

                        ldaMain.Fill(CType(ldt, DataTable))

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Loads every row of PRODDTL with no filter or order into a typed data set.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsPRODDTL

        Try

            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDsPRODDTL

                        ' The rows go into the data set's table named "PRODDTL", so callers read
                        ' them from that table rather than from the data set's first table by
                        ' index.
                        ldaMain.Fill(CType(ldt, DataSet), "PRODDTL")

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Loads the whole table in the given order. The order text is checked before any SQL is built,
    ''' so a rejected string never reaches the connection.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsPRODDTL

        Try

            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' If() picks the suffix: "[ID] DESC" gives "... FROM [PRODDTL] ORDER BY [ID] DESC",
            ' while Nothing, "" or "   " leave the statement without ORDER BY.
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]" & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDsPRODDTL

                        ldaMain.Fill(CType(ldt, DataSet), "PRODDTL")

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Like the parameterless GetDataSet, but every parameter adds an equality condition on its
    ''' column, and all conditions are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL

        Try
            Dim lstrConds As New List(Of String)
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            For Each lspParam As SqlParameter In aspParams
                If (Not lspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If

                lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & lspParam.ParameterName)
            Next

            If (lstrConds.Count > 0) Then lstrSQL &= " WHERE " & Join(lstrConds.ToArray, " AND ")

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    lcmdMain.Parameters.AddRange(aspParams)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDsPRODDTL

                        ' The filtered rows land in the "PRODDTL" table of the typed data set, the
                        ' same place as in the unfiltered overload, so callers read both results
                        ' the same way.
                        ldaMain.Fill(CType(ldt, DataSet), "PRODDTL")

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Equality filter plus validated ORDER BY, returned as a typed data set.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL

        Try
            Dim lstrConds As New List(Of String)
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            For Each lspParam As SqlParameter In aspParams
                If (Not lspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If

                lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & lspParam.ParameterName)
            Next

            If (lstrConds.Count > 0) Then lstrSQL &= " WHERE " & Join(lstrConds.ToArray, " AND ")

            ' The check runs after the WHERE text is built but before the connection opens, so an
            ' invalid sort string costs no round trip to the server.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            If Not String.IsNullOrWhiteSpace(strOrderBy) Then lstrSQL &= " ORDER BY " & strOrderBy

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    lcmdMain.Parameters.AddRange(aspParams)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDsPRODDTL

                        ldaMain.Fill(CType(ldt, DataSet), "PRODDTL")

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Data set version of the LIKE filter: string values are matched as patterns and all other
    ''' values must be equal. No order is applied.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL

        Try
            Dim lstrConds As New List(Of String)
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            For Each lspParam As SqlParameter In aspParams
                If (Not lspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If

                ' A parameter whose Value is Nothing, DBNull or a number is not a String, so it
                ' gets an equality test; for example, @INACTIVE set to 0 gives "[INACTIVE] =
                ' @INACTIVE".
                If (TypeOf lspParam.Value Is String) Then
                    lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & lspParam.ParameterName)
                End If
            Next

            If (lstrConds.Count > 0) Then lstrSQL &= " WHERE " & Join(lstrConds.ToArray, " AND ")

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    lcmdMain.Parameters.AddRange(aspParams)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDsPRODDTL

                        ldaMain.Fill(CType(ldt, DataSet), "PRODDTL")

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equality filter with the validated ORDER BY and returns a typed data
    ''' set.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL

        Try
            Dim lstrConds As New List(Of String)
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            For Each lspParam As SqlParameter In aspParams
                If (Not lspParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If

                If (TypeOf lspParam.Value Is String) Then
                    lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrConds.Add("[" & lspParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & lspParam.ParameterName)
                End If
            Next

            If (lstrConds.Count > 0) Then lstrSQL &= " WHERE " & Join(lstrConds.ToArray, " AND ")

            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' For example, strOrderBy "[ITEM_CODE]" with @ITEM_CODE "AB%" yields "... WHERE
            ' [ITEM_CODE] LIKE @ITEM_CODE ORDER BY [ITEM_CODE]".
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then lstrSQL &= " ORDER BY " & strOrderBy

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    lcmdMain.Parameters.AddRange(aspParams)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDsPRODDTL

                        ldaMain.Fill(CType(ldt, DataSet), "PRODDTL")

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Takes no key, so the query has no WHERE clause. The returned data set holds every row of
    ''' PRODDTL, not a single record.
    ''' </summary>
    Friend Shared Function GetRecord() As clsDsPRODDTL

        Try
            Dim lstrSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"

            Using lcnMain As New SqlConnection(g_strConnectionString)

                lcnMain.Open()

                Using lcmdMain As New SqlCommand(lstrSQL, lcnMain)

                    Using ldaMain As New SqlDataAdapter(lcmdMain)

                        Dim ldt As New clsDsPRODDTL

                        ldaMain.Fill(CType(ldt, DataSet), "PRODDTL")

                        Return ldt

                    End Using

                End Using

                lcnMain.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The message names GetRecord, unlike the other functions' prefixes, so a wrapped
            ' error from this path can be told apart in logs.
            Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " & ex.Message, ex)

        End Try

    End Function

End Class
