Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Partial Friend NotInheritable Class clsDbSALESMAN

#Region "Public Methods"

    ''' <summary>
    ''' Returns a clsDsSALESMAN containing records from the database table, sorted
    ''' according to the specified criteria.
    ''' </summary>
    ''' <param name="strOrderBy">A string indicating the required sort order of the records.
    ''' NOTE: This string is not validated, and is directly concatenated to the SQL statement; if it comes from an "untrusted"
    ''' source, it should be validated to prevent attacks such as SQL Injection.</param>
    ''' <returns>A clsDsSALESMAN containing the records. If the table is empty, the
    ''' records collection of the DS will be empty.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsSALESMAN
        Dim dsData As clsDsSALESMAN
        Try
            ' This column list is repeated in every method of this class. Adding, removing or
            ' renaming a column means changing every copy, and the typed dataset and table classes
            ' must carry the same columns for Fill to map them.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]" _
                & " ORDER BY " & strOrderBy
            ' This connection is opened and disposed inside the method. The connection-taking
            ' overloads further down instead run on a connection the caller owns.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsSALESMAN()
                        ' Fill puts the rows into the DataTable named "SALESMAN" inside dsData,
                        ' and creates that table if the dataset has none by that name. If the
                        ' typed table is renamed, this name must change with it, or the rows go
                        ' into a new untyped table.
                        sdaAdapter.Fill(dsData, "SALESMAN")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so callers see the abort itself and not a
            ' wrapped ApplicationException.
            Throw
        Catch exError As Exception
            ' Every other failure is wrapped, with the original kept as InnerException and its
            ' message appended. The prefix names GetDataSet for all the data set overloads, so use
            ' the stack trace to tell which overload failed.
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        ' dsData is assigned only inside the Try. Every path that skips the assignment throws, so
        ' this line is reached only after a successful Fill.
        Return dsData
    End Function

    ''' <summary>
    ''' Returns a clsDsSALESMAN containing records from the database table, filtered
    ''' by the specified SqlParameters.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters containing column names and matching values.
    ''' The supplied names must exactly match actual column names in the database, and the parameter names
    ''' must start with an "@"</param>
    ''' <returns>A clsDsSALESMAN containing the records. If the table is empty, the
    ''' records collection of the DS will be empty.</returns>
    ''' <remarks>
    ''' The SqlParameters must start with an "@" sign (eg. ) and must exactly match the
    ''' column name in the database. These are fed directly into the SELECT statement after the WHERE,
    ''' with the additional <![CDATA[' AND ']]> operator.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsSALESMAN
        Dim dsData As clsDsSALESMAN
        Try
            Dim astrFilter As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            ' An empty aspParams array adds no conditions, so the query returns every row in the
            ' table.
            For Each pmParam As SqlParameter In aspParams
                ' The name is checked before any connection is opened, so a bad name costs no
                ' round trip. The check is inside the Try, so this ApplicationException is wrapped
                ' again by the outer catch with the "Error retrieving data" prefix.
                If pmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                ' The parameter name, minus its "@", becomes the column name. For example,
                ' "@BRANCH_ID" produces "[BRANCH_ID] = @BRANCH_ID". Trim removes "@" from both
                ' ends, so a name must also not end in "@".
                astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
            Next
            ' The conditions are joined in array order. For example, @COMPANY_ID and @BRANCH_ID
            ' give " WHERE [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] = @BRANCH_ID". All
            ' conditions must hold for a row to be returned.
            If astrFilter.Count > 0 Then strSQL &= " WHERE " & Join(astrFilter.ToArray, " AND ")
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The caller's own SqlParameter objects are added to this command, not copies.
                    ' A SqlParameter can belong to only one parameter collection, so pass new
                    ' instances on each call.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsSALESMAN()
                        sdaAdapter.Fill(dsData, "SALESMAN")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' The message prefix is shared with the other data set methods, as described above.
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns a clsDsSALESMAN containing records from the database table, filtered
    ''' by the specified SqlParameters, sorted as specified.
    ''' </summary>
    ''' <param name="strOrderBy">A string indicating the required sort order of the records.
    ''' NOTE: This string is not validated, and is directly concatenated to the SQL statement; if it comes from an "untrusted"
    ''' source, it should be validated to prevent attacks such as SQL Injection.</param>
    ''' <param name="aspParams">An array of SqlParameters containing column names and matching values.
    ''' The supplied names must exactly match actual column names in the database, and the parameter names
    ''' must start with an "@"</param>
    ''' <returns>A clsDsSALESMAN containing the records. If the table is empty, the
    ''' records collection of the DS will be empty.</returns>
    ''' <remarks>
    ''' The SqlParameters must start with an "@" sign (eg. ) and must exactly match the
    ''' column name in the database. These are fed directly into the SELECT statement after the WHERE,
    ''' with the additional <![CDATA[' AND ']]> operator.
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsSALESMAN
        Dim dsData As clsDsSALESMAN
        Try
            ' The filter is built the same way as in GetDataSet; only the ORDER BY below is
            ' different.
            Dim astrFilter As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each pmParam As SqlParameter In aspParams
                If pmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
            Next
            If astrFilter.Count > 0 Then strSQL &= " WHERE " & Join(astrFilter.ToArray, " AND ")
            ' ORDER BY is appended after the WHERE clause because SQL requires that order.
            ' strOrderBy is raw SQL text, as in the single-argument overload.
            strSQL &= " ORDER BY " & strOrderBy
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' These are the same parameter objects as in the filter loop. Their names must
                    ' match the placeholders written into the WHERE clause.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsSALESMAN()
                        sdaAdapter.Fill(dsData, "SALESMAN")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns a clsDsSALESMAN containing records from the database table, filtered
    ''' by the specified SqlParameters.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters containing column names and matching values.
    ''' The supplied names must exactly match actual column names in the database, and the parameter names
    ''' must start with an "@"</param>
    ''' <returns>A clsDsSALESMAN containing the records. If the table is empty, the
    ''' records collection of the DS will be empty.</returns>
    ''' <remarks>
    ''' <para>
    ''' The SqlParameters must start with an "@" sign (eg. ) and must exactly match the
    ''' column name in the database.
    ''' </para>
    ''' <para>
    ''' Those of string type are used in the WHERE clause in conjunction with a LIKE operator;
    ''' those of other types are used with <![CDATA[=]]> operators.
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsSALESMAN
        Dim dsData As clsDsSALESMAN
        Try
            Dim astrFilter As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each pmParam As SqlParameter In aspParams
                If pmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                ' The choice between LIKE and = depends on the runtime type of Value, not on
                ' SqlDbType. A parameter declared as a number but holding a String still gets
                ' LIKE.
                If TypeOf pmParam.Value Is String Then
                    ' The caller supplies any wildcards in the value itself. For example, "SM%"
                    ' matches every value that starts with "SM". A value with no "%" or "_"
                    ' behaves as an exact match.
                    astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmParam.ParameterName)
                Else
                    ' Values that are not strings, such as numbers, bits and dates, are compared
                    ' with =, as in GetDataSet.
                    astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
                End If
            Next
            If astrFilter.Count > 0 Then strSQL &= " WHERE " & Join(astrFilter.ToArray, " AND ")
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsSALESMAN()
                        sdaAdapter.Fill(dsData, "SALESMAN")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns a clsDsSALESMAN containing records from the database table, filtered
    ''' by the specified SqlParameters, sorted as specified.
    ''' </summary>
    ''' <param name="strOrderBy">A string indicating the required sort order of the records.
    ''' NOTE: This string is not validated, and is directly concatenated to the SQL statement; if it comes from an "untrusted"
    ''' source, it should be validated to prevent attacks such as SQL Injection.</param>
    ''' <param name="aspParams">An array of SqlParameters containing column names and matching values.
    ''' The supplied names must exactly match actual column names in the database, and the parameter names
    ''' must start with an "@"</param>
    ''' <returns>A clsDsSALESMAN containing the records. If the table is empty, the
    ''' records collection of the DS will be empty.</returns>
    ''' <remarks>
    ''' <para>
    ''' The SqlParameters must start with an "@" sign (eg. ) and must exactly match the
    ''' column name in the database.
    ''' </para>
    ''' <para>
    ''' Those of string type are used in the WHERE clause in conjunction with a LIKE operator;
    ''' those of other types are used with <![CDATA[=]]> operators.
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsSALESMAN
        Dim dsData As clsDsSALESMAN
        Try
            Dim astrFilter As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            ' This loop follows the same rules as GetDataSetLike: a leading "@" is required,
            ' String values use LIKE, and all other values use =.
            For Each pmParam As SqlParameter In aspParams
                If pmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                If TypeOf pmParam.Value Is String Then
                    astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmParam.ParameterName)
                Else
                    astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
                End If
            Next
            If astrFilter.Count > 0 Then strSQL &= " WHERE " & Join(astrFilter.ToArray, " AND ")
            ' The sort text goes after the LIKE and = conditions. Column names in it refer to the
            ' same [SALESMAN] columns as the select list.
            strSQL &= " ORDER BY " & strOrderBy
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsSALESMAN()
                        sdaAdapter.Fill(dsData, "SALESMAN")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns a clsDsSALESMAN containing a SINGLE record from the database table.
    ''' </summary>
    ''' <returns>A clsDsSALESMAN containing the record. If the table is empty, the
    ''' records collection will also be empty.</returns>
    ''' <remarks>
    ''' If the table contains more than one record, this will be the first, physically.
    ''' </remarks>
    Friend Shared Function GetRecord() As clsDsSALESMAN
        Dim dsData As clsDsSALESMAN
        Try
            ' This query has no filter, so TOP 1 limits Fill to the first row the server returns
            ' into the returned dataset.
            Dim strSQL As String = "SELECT TOP 1 [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsSALESMAN()
                        sdaAdapter.Fill(dsData, "SALESMAN")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' The message prefix is shared with the filtered GetRecord overloads.
            Throw New ApplicationException("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns a clsDsSALESMAN containing a SINGLE record from the database table,
    ''' filtered by the specified SqlParameters.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters containing column names and matching values.
    ''' The supplied names must exactly match actual column names in the database, and the parameter names
    ''' must start with an "@"</param>
    ''' <returns>A clsDsSALESMAN containing the record. If the table is empty, the
    ''' records collection will also be empty.</returns>
    ''' <remarks>
    ''' <para>
    ''' The SqlParameters must start with an "@" sign (eg. ) and must exactly match the
    ''' column name in the database. These are fed directly into the SELECT statement after the WHERE,
    ''' with the additional <![CDATA[' AND ']]> operator.
    ''' </para>
    ''' <para>
    ''' If the table contains more than one record, this will be the first, physically.
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsSALESMAN
        Dim dsData As clsDsSALESMAN
        Try
            Dim astrFilter As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each pmParam As SqlParameter In aspParams
                If pmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                ' This filter is built the same way as in GetDataSet. Any number of conditions is
                ' allowed, and they are combined with AND.
                astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
            Next
            If astrFilter.Count > 0 Then strSQL &= " WHERE " & Join(astrFilter.ToArray, " AND ")
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The caller's parameter objects are added here as well, so the one-collection
                    ' rule from GetDataSet applies.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsSALESMAN()
                        sdaAdapter.Fill(dsData, "SALESMAN")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns a clsDsSALESMAN containing a SINGLE record from the database table,
    ''' filtered by the specified SqlParameters.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters containing column names and matching values.
    ''' The supplied names must exactly match actual column names in the database, and the parameter names
    ''' must start with an "@"</param>
    ''' <returns>A clsDsSALESMAN containing the record. If the table is empty, the
    ''' records collection will also be empty.</returns>
    ''' <remarks>
    ''' <para>
    ''' The SqlParameters must start with an "@" sign (eg. ) and must exactly match the
    ''' column name in the database.
    ''' </para>
    ''' <para>
    ''' Those of string type are used in the WHERE clause in conjunction with a LIKE operator;
    ''' those of other types are used with <![CDATA[=]]> operators.
    ''' </para>
    ''' <para>
    ''' If the table contains more than one record, this will be the first, physically.
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsSALESMAN
        Dim dsData As clsDsSALESMAN
        Try
            Dim astrFilter As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each pmParam As SqlParameter In aspParams
                If pmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                ' This follows the same LIKE and = split as GetDataSetLike, decided by the runtime
                ' type of each Value.
                If TypeOf pmParam.Value Is String Then
                    astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmParam.ParameterName)
                Else
                    astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
                End If
            Next
            If astrFilter.Count > 0 Then strSQL &= " WHERE " & Join(astrFilter.ToArray, " AND ")
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsSALESMAN()
                        sdaAdapter.Fill(dsData, "SALESMAN")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetRecord: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns a clsDrSALESMAN containing a SINGLE record from the database table,
    ''' for the specified connection/transaction. If the table is empty, Nothing is returned.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object on which to execute the command.</param>
    ''' <remarks>
    ''' If the table contains more than one record, this will be the first, physically.
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbSALESMAN.clsDrSALESMAN
        Dim drRecord As clsDbSALESMAN.clsDrSALESMAN = Nothing
        Try
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            ' The caller owns scConnection and it is never opened or closed here. Fill opens a
            ' closed connection for the duration of the call and then closes it again. An open
            ' connection is left open.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' The table is disposed at End Using, but the returned row still refers to it.
                    ' Disposing a DataTable does not remove its rows.
                    Using dtTable As New clsDbSALESMAN.clsDtSALESMAN
                        sdaAdapter.Fill(dtTable)
                        ' An empty result leaves drRecord as Nothing, which is the "no record"
                        ' value callers must test for.
                        If dtTable.Rows.Count > 0 Then
                            ' Only the first row the server returns is kept; any further rows are
                            ' dropped. The cast holds because a clsDtSALESMAN table creates its
                            ' rows as clsDrSALESMAN.
                            drRecord = DirectCast(dtTable.Rows(0), clsDbSALESMAN.clsDrSALESMAN)
                        End If
                    End Using
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Returns a clsDrSALESMAN containing a SINGLE record from the database table,
    ''' for the specified connection/transaction, filtered by the specified SqlParameters. If no record matches,
    ''' Nothing is returned.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object on which to execute the command.</param>
    ''' <param name="aspParams">An array of SqlParameters containing column names and matching values.
    ''' The supplied names must exactly match actual column names in the database, and the parameter names
    ''' must start with an "@"</param>
    ''' <remarks>
    ''' The SqlParameters must start with an "@" sign (eg. ) and must exactly match the
    ''' column name in the database. These are fed directly into the SELECT statement after the WHERE,
    ''' with the additional <![CDATA[' AND ']]> operator.
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbSALESMAN.clsDrSALESMAN
        Dim drRecord As clsDbSALESMAN.clsDrSALESMAN = Nothing
        Try
            ' The filter is built the same way as in GetDataSet. An empty aspParams array gives
            ' the unfiltered query of the overload above.
            Dim astrFilter As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each pmParam As SqlParameter In aspParams
                If pmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
            Next
            If astrFilter.Count > 0 Then strSQL &= " WHERE " & Join(astrFilter.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's parameter objects go into this command's collection, so a parameter
                ' still held by another command cannot be passed here.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbSALESMAN.clsDtSALESMAN
                        sdaAdapter.Fill(dtTable)
                        ' When no row matches, Nothing is returned rather than an exception being
                        ' thrown. When several rows match, only the first is used.
                        If dtTable.Rows.Count > 0 Then
                            drRecord = DirectCast(dtTable.Rows(0), clsDbSALESMAN.clsDrSALESMAN)
                        End If
                    End Using
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Returns a clsDrSALESMAN containing a SINGLE record from the database table,
    ''' for the specified connection/transaction, filtered by the specified SqlParameters. If no record matches,
    ''' Nothing is returned.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object on which to execute the command.</param>
    ''' <param name="aspParams">An array of SqlParameters containing column names and matching values.
    ''' The supplied names must exactly match actual column names in the database, and the parameter names
    ''' must start with an "@"</param>
    ''' <remarks>
    ''' <para>
    ''' The SqlParameters must start with an "@" sign (eg. ) and must exactly match the
    ''' column name in the database.
    ''' </para>
    ''' <para>
    ''' Those of string type are used in the WHERE clause in conjunction with a LIKE operator;
    ''' those of other types are used with <![CDATA[=]]> operators.
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbSALESMAN.clsDrSALESMAN
        Dim drRecord As clsDbSALESMAN.clsDrSALESMAN = Nothing
        Try
            Dim astrFilter As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            For Each pmParam As SqlParameter In aspParams
                If pmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                ' This follows the same LIKE and = split as GetDataSetLike. With a pattern,
                ' several rows are more likely to match, and only the first is returned.
                If TypeOf pmParam.Value Is String Then
                    astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmParam.ParameterName)
                Else
                    astrFilter.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
                End If
            Next
            If astrFilter.Count > 0 Then strSQL &= " WHERE " & Join(astrFilter.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbSALESMAN.clsDtSALESMAN
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' This is the same first-row rule and Nothing-on-empty result as
                            ' GetDataRow.
                            drRecord = DirectCast(dtTable.Rows(0), clsDbSALESMAN.clsDrSALESMAN)
                        End If
                    End Using
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' The message prefix is shared with GetDataRow, so use the stack trace to tell the two
            ' apart.
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Returns a clsDtSALESMAN containing ALL records from the database table, for the specified connection.
    ''' If the table is empty, the records collection will also be empty.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object on which to execute the command.</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbSALESMAN.clsDtSALESMAN
        Try
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]"
            ' scConnection belongs to the caller. Fill opens it only if it is closed, and
            ' afterwards leaves it in the state it found it in.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' The table is not in a Using block because it is returned. Only the command
                    ' and adapter are disposed when Return leaves the blocks.
                    Dim dtTable As New clsDbSALESMAN.clsDtSALESMAN
                    sdaAdapter.Fill(dtTable)
                    ' Returning from inside the Using blocks still disposes the command and
                    ' adapter. The table itself is unaffected.
                    Return dtTable
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Returns a clsDtSALESMAN containing ALL records from the database table, in the specified sort order,
    ''' for the specified connection.
    ''' If the table is empty, the records collection will also be empty.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object on which to execute the command.</param>
    ''' <param name="strOrderBy">A string indicating the required sort order of the records.
    ''' NOTE: This string is not validated, and is directly concatenated to the SQL statement; if it comes from an "untrusted"
    ''' source, it should be validated to prevent attacks such as SQL Injection.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbSALESMAN.clsDtSALESMAN
        Try
            ' This overload takes strOrderBy first and the connection second, the reverse of
            ' GetDataTable. strOrderBy is raw SQL text, and an empty value gives a syntax error
            ' that is wrapped and rethrown.
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] FROM [SALESMAN]" _
                & " ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' As in GetDataTable, the table is created outside any Using block because the
                    ' caller receives it.
                    Dim dtTable As New clsDbSALESMAN.clsDtSALESMAN
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' The message prefix is shared with GetDataTable.
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & exError.Message, exError)
        End Try
    End Function

#End Region

End Class
