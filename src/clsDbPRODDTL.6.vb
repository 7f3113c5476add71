' Reads rows of the PRODDTL table into the typed ADO.NET containers clsDsPRODDTL, clsDtPRODDTL and
' clsDrPRODDTL, and every query selects the same fixed column list. The filtered methods turn each
' SqlParameter the caller passes into a WHERE term. The term's column name is the parameter name
' without its '@', and the terms are joined with AND. The Sort variants append the caller's ORDER
' BY text as given. The Like variants compare String values with LIKE and all other values with =,
' while the plain variants always use =. The caller supplies the SqlConnection, and any failure
' other than a thread abort comes back as an ApplicationException with the original error as
' InnerException.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports OpenNETCF.Desktop.Communication
Imports Valtatia.VeltaRio.DownloadUtility.clsUtility

Partial Friend NotInheritable Class clsDbPRODDTL

#Region "GetDataTableLikeSort"
    '--------------------------------------------------------------------
    ' Method:      GetDataTableLikeSort
    ' Type:        Friend Shared Function
    ' Parameters:  strOrderBy     - [String]       - Sort Order Phrase
    '              scConnection   - [SqlConnection]
    '              paramArray     - [SqlParameter[]]
    ' Returns:     dtTable        - [DataTable]    - Records retrieved
    ' Purpose:     Gets all Records from Database matching WHERE clause that
    '              satisfies the calling parameters sorted in the given order.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODDTL
        ' Returns a bare typed clsDtPRODDTL rather than a dataset, unlike the other filtered
        ' readers here; its WHERE and ORDER BY are built exactly as in GetDataSetLikeSort.
        Dim strSQL As String
        Dim spParam As SqlParameter
        ' Holds one predicate per parameter; when no parameters are passed it stays empty, no
        ' WHERE clause is added and every row of the table is returned.
        Dim alWhere As New List(Of String)
        Try
            ' Fill places each selected column into the typed table's column of the same name, so
            ' adding or renaming a column means editing every copy of this string in the class.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            ' The loop both validates each parameter and derives its predicate, so the order of
            ' the predicates follows the order of the arguments.
            For Each spParam In aspParams
                ' The '@' is required because one name serves both as the SQL placeholder and,
                ' once stripped, as the column name; this exception is raised inside the Try, so
                ' the caller receives it wrapped by the outer Catch.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The test looks at the parameter's Value, not its SqlDbType, so a Nothing or
                ' DBNull value is not a String and falls to the = branch even for a text column.
                If TypeOf spParam.Value Is String Then
                    ' Trim strips every leading and trailing '@', so "@ITEM_CODE" with value "AB%"
                    ' gives "[ITEM_CODE] LIKE @ITEM_CODE"; wildcards come only from the caller's
                    ' value, and a value with no LIKE wildcard characters selects only rows equal
                    ' to it.
                    alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, dates and other non-String values get exact matching, e.g.
                    ' "@COMPANY_ID" holding 5 gives "[COMPANY_ID] = @COMPANY_ID".
                    alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Join inserts " AND " only between terms, so two parameters give " WHERE [COMPANY_ID]
            ' = @COMPANY_ID AND [ITEM_CODE] LIKE @ITEM_CODE" and a single parameter gives one bare
            ' term.
            If alWhere.Count > 0 Then strSQL &= " WHERE " & Join(alWhere.ToArray, " AND ")
            ' The sort phrase is appended as raw SQL after the WHERE, so it must be a complete
            ' ordering list such as "[ITEM_CODE] DESC". An empty string leaves a bare ORDER BY,
            ' which the server rejects and which reaches the caller as the wrapped
            ' ApplicationException.
            strSQL &= " ORDER BY " & strOrderBy
            ' The Using blocks dispose the command and the adapter once the table is returned; the
            ' connection itself stays with the caller.
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are attached to the command, so their
                ' names must match the placeholders built above character for character.
                scmSQL.Parameters.AddRange(aspParams)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dtTable As New clsDtPRODDTL
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' while an already open connection is left open.
                    sdaDB.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            ' Wraps every other failure, including the missing-'@' check and SQL errors, and keeps
            ' the original as InnerException. The ThreadAbortException catch sits first so that a
            ' thread abort is rethrown unchanged instead of wrapped.
            Throw New ApplicationException("clsDbPRODDTL.GetDataTable: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetDataSet"
    '--------------------------------------------------------------------
    ' Method:      GetDataSet
    ' Type:        Friend Shared Function
    ' Parameters:  scConnection - [SqlConnection]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets all Records from Database 
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsPRODDTL
        ' Reads the whole table, unfiltered and unsorted, into a new typed dataset; GetRecord
        ' without parameters runs the same query.
        Dim strSQL As String
        Try
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    ' Passing "PRODDTL" as the source table name makes Fill load the dataset's
                    ' table of that name instead of a default-named new table.
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetDataSetSort"
    '--------------------------------------------------------------------
    ' Method:      GetDataSetSort
    ' Type:        Friend Shared Function
    ' Parameters:  strOrderBy   - [String]       - Sort Order Phrase
    '              scConnection - [SqlConnection]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets all Records from Database sorted in the given order
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsPRODDTL
        ' Unfiltered read in the caller's order; with no WHERE to build, the ORDER BY is
        ' concatenated straight onto the SELECT.
        Dim strSQL As String
        Try
            ' Column names cannot be sent as SqlParameters, so the sort phrase is spliced in as
            ' text, e.g. "[PRODUCT_ID], [ITEM_CODE]" sorts by product and then by item code.
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]" & " ORDER BY " & strOrderBy
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetDataSet Params"
    '--------------------------------------------------------------------
    ' Method:      GetDataSet
    ' Type:        Friend Shared Function
    ' Parameters:  scConnection - [SqlConnection]
    '              paramArray   - [SqlParameter[]]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets all Records from Database specified by the given
    '              SqlParameter instances. Intended for use with Primary Key 
    '              which should be unique.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        ' Exact-match filter: every parameter becomes an = term whatever its type, so a String
        ' value such as "AB%" matches only that literal text, unlike GetDataSetLike. Nothing
        ' checks that only one row comes back; the dataset holds every match.
        Dim strSQL As String
        Dim spParam As SqlParameter
        Dim alWhere As New List(Of String)
        Try
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' "@COMPANY_ID" and "@ID" give "[COMPANY_ID] = @COMPANY_ID AND [ID] = @ID". A
                ' DBNull value produces an = comparison with NULL, which under SQL Server's
                ' default ANSI_NULLS setting matches no rows.
                alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' With an empty parameter array the query is the same as in the unfiltered GetDataSet.
            If alWhere.Count > 0 Then strSQL &= " WHERE " & Join(alWhere.ToArray, " AND ")
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                scmSQL.Parameters.AddRange(aspParams)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetDataSetSort Params"
    '--------------------------------------------------------------------
    ' Method:      GetDataSetSort
    ' Type:        Friend Shared Function
    ' Parameters:  strOrderBy   - [String]       - Sort Order Phrase
    '              scConnection - [SqlConnection]
    '              paramArray   - [SqlParameter[]]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets all Records from Database specified by the given
    '              SqlParameter instances sorted in the given order.
    '              Intended for use with Primary Key which should be unique.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        ' Uses the same exact-match WHERE as the parameterised GetDataSet, followed by the
        ' caller's ORDER BY phrase.
        Dim strSQL As String
        Dim spParam As SqlParameter
        Dim alWhere As New List(Of String)
        Try
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
            Next
            If alWhere.Count > 0 Then strSQL &= " WHERE " & Join(alWhere.ToArray, " AND ")
            ' SQL requires ORDER BY after WHERE, which is why the sort phrase is appended only
            ' once the joined terms are in place.
            strSQL &= " ORDER BY " & strOrderBy
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                ' Parameters are added after the text is complete; the names built into the WHERE
                ' and those in the collection refer to the same objects, so they cannot diverge.
                scmSQL.Parameters.AddRange(aspParams)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetDataSetLike"
    '--------------------------------------------------------------------
    ' Method:      GetDataSetLike
    ' Type:        Friend Shared Function
    ' Parameters:  scConnection - [SqlConnection]
    '              paramArray   - [SqlParameter[]]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets all Records from Database matching WHERE clause that
    '              satisfies the calling parameters
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        ' Same LIKE/= filter as GetDataTableLikeSort, but unsorted and returning a typed dataset
        ' whose PRODDTL table receives the rows.
        Dim strSQL As String
        Dim spParam As SqlParameter
        Dim alWhere As New List(Of String)
        Try
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A String parameter meant as an exact key still gets LIKE here, so "AB_1" also
                ' matches "ABX1" because "_" stands for any single character.
                If TypeOf spParam.Value Is String Then
                    alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' No parameters means no WHERE, so the whole table is returned.
            If alWhere.Count > 0 Then strSQL &= " WHERE " & Join(alWhere.ToArray, " AND ")
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                scmSQL.Parameters.AddRange(aspParams)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetDataSetLikeSort"
    '--------------------------------------------------------------------
    ' Method:      GetDataSetLikeSort
    ' Type:        Friend Shared Function
    ' Parameters:  strOrderBy   - [String]       - Sort Order Phrase
    '              scConnection - [SqlConnection]
    '              paramArray   - [SqlParameter[]]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets all Records from Database matching WHERE clause that
    '              satisfies the calling parameters sorted in the given order.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        ' Combines the LIKE/= filter with the caller's ORDER BY; it differs from
        ' GetDataTableLikeSort only in filling the PRODDTL table of a typed dataset.
        Dim strSQL As String
        Dim spParam As SqlParameter
        Dim alWhere As New List(Of String)
        Try
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' String values choose LIKE, e.g. "@LOCATION1" holding "A%" keeps rows whose
                    ' LOCATION1 starts with A.
                    alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            If alWhere.Count > 0 Then strSQL &= " WHERE " & Join(alWhere.ToArray, " AND ")
            ' With parameters "@BRANCH_ID" = 2 and "@ITEM_CODE" = "X%" and phrase "[ITEM_CODE]",
            ' the tail reads " WHERE [BRANCH_ID] = @BRANCH_ID AND [ITEM_CODE] LIKE @ITEM_CODE
            ' ORDER BY [ITEM_CODE]".
            strSQL &= " ORDER BY " & strOrderBy
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                scmSQL.Parameters.AddRange(aspParams)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataSet: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetRecord"
    '--------------------------------------------------------------------
    ' Method:      GetRecord
    ' Type:        Friend Shared Function
    ' Parameters:  scConnection - [SqlConnection]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets the Records from Database 
    '--------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection) As clsDsPRODDTL
        ' Applies no filter, so the PRODDTL table of the returned dataset receives every row, the
        ' same result as GetDataSet without parameters; the two differ only in the label of their
        ' error message.
        Dim strSQL As String
        Try
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    ' Fill adds rows to the dataset's PRODDTL table and does not limit the count,
                    ' so a large table is loaded completely.
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetRecord Params"
    '--------------------------------------------------------------------
    ' Method:      GetRecord
    ' Type:        Friend Shared Function
    ' Parameters:  scConnection - [SqlConnection]
    '              paramArray   - [SqlParameter[]]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets the Record from Database specified by the given
    '              SqlParameter instances. Intended for use with Primary Key 
    '              or a group of columns which should be unique.
    '              Adds Implicit WHERE clause
    '--------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        ' Builds the same exact-match WHERE as the parameterised GetDataSet. Passing key columns
        ' such as "@RECNUM" narrows the result to the matching row, yet the dataset holds however
        ' many rows match, including none.
        Dim strSQL As String
        Dim spParam As SqlParameter
        Dim alWhere As New List(Of String)

        Try
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Every term uses =, so string keys are compared exactly; use GetRecordLike for
                ' patterns.
                alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' With an empty parameter array the implicit WHERE is skipped and the whole table
            ' comes back.
            If alWhere.Count > 0 Then strSQL &= " WHERE " & Join(alWhere.ToArray, " AND ")
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                scmSQL.Parameters.AddRange(aspParams)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetRecordLike  Params"
    '--------------------------------------------------------------------
    ' Method:      GetRecordLike
    ' Type:        Friend Shared Function
    ' Parameters:  scConnection - [SqlConnection]
    '              paramArray   - [SqlParameter[]]
    ' Returns:     dsResult     - [DataSet]      - Records retrieved
    ' Purpose:     Gets the Record from Database specified by the given
    '              SqlParameter instances. Intended for use with Primary Key 
    '              or a group of columns which should be unique.
    '              Adds Implicit WHERE clause
    '--------------------------------------------------------------------
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                         ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODDTL
        ' Same as the parameterised GetRecord except that String values switch to LIKE, so a
        ' pattern can return several rows even when the parameters name key columns.
        Dim strSQL As String
        Dim spParam As SqlParameter
        Dim alWhere As New List(Of String)

        Try
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The LIKE/= choice depends on the runtime type of Value, so an integer key passed
                ' as the string "5" is compared with LIKE and relies on the server's implicit
                ' conversion.
                If TypeOf spParam.Value Is String Then
                    alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    alWhere.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Terms are ANDed, so every parameter must match for a row to be returned.
            If alWhere.Count > 0 Then strSQL &= " WHERE " & Join(alWhere.ToArray, " AND ")
            Using scmSQL As New SqlCommand(strSQL, scConnection)
                scmSQL.Parameters.AddRange(aspParams)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Dim dsDB As New clsDsPRODDTL
                    sdaDB.Fill(dsDB, "PRODDTL")
                    Return dsDB
                End Using
            End Using
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetRecord: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

#Region "GetDataRow"
    '--------------------------------------------------------------------
    ' Method:      GetDataRow
    ' Type:        Friend Shared Function
    ' Parameters:  scConnection  - [SqlConnection]
    '              stTransaction - [SqlTransaction]
    ' Returns:     drRow        - [DataRow] - First record of the table
    '              Nothing      - When the table holds no records
    ' Purpose:     Gets the first row of the table
    '--------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDrPRODDTL
        ' Returns the first row of an unfiltered, unsorted read, or Nothing when the table is
        ' empty. Without ORDER BY the server decides which row comes first, so when the table
        ' holds more than one row the choice is not fixed.
        Dim drRow As clsDrPRODDTL
        Dim strSQL As String
        Try
            ' Starting from Nothing lets an empty result fall through to the Return with no row.
            drRow = Nothing
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], [ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], [AVERAGE_COST], [LAST_COST], [CURRENT_COST], [DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], [LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], [QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], [QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], [STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], [STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], [QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], [LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODDTL]"
            ' The transaction goes on the command because SqlClient refuses to run a command on a
            ' connection with a pending local transaction unless the command is enlisted in it;
            ' Nothing is accepted when no transaction is open.
            Using scmSQL As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaDB As New SqlDataAdapter(scmSQL)
                    Using dtTable As New clsDtPRODDTL
                        ' Fill loads every row of the table even though only the first is used.
                        sdaDB.Fill(dtTable)
                        ' DirectCast relies on the typed table creating its rows as clsDrPRODDTL;
                        ' any other row type would throw InvalidCastException, which the outer
                        ' Catch would wrap.
                        If dtTable.Rows.Count > 0 Then drRow = DirectCast(dtTable.Rows(0), clsDrPRODDTL)
                    End Using
                End Using
            End Using
            ' Returned outside the Using blocks, so the command, adapter and table are released
            ' before the row reaches the caller.
            Return drRow
        Catch exError As Threading.ThreadAbortException
            '-- Ignore any resulting Errors caused by this
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbPRODDTL.GetDataRow: Error retrieving data from table ""PRODDTL"": " & exError.Message, exError)
        End Try
    End Function
#End Region

End Class
