Partial Friend NotInheritable Class clsDbSALESMAN

#Region " Create Default GetDatarow - Get Data from the Database and Create a clsDrSALESMAN Object "

    ''' <summary>
    ''' This Function returns a clsDrSALESMAN object containing the
    ''' first row of the SALESMAN table, or Nothing if the table is empty.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection object to be used in querrying the Database</param>
    ''' <param name="stTransaction">SQL Transaction obkect if this process is part of a transactiom</param>
    ''' <returns>New clsDrSALESMAN read from the Database</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDrSALESMAN

        'Create the new row we are retrieving, and set it to nothing to start (no record).
        Dim drResults As clsDrSALESMAN = Nothing

        ' Fill opens scConnection if it is closed and closes it again afterwards; an open
        ' connection is left open. stTransaction may be Nothing, but if the connection has an open
        ' transaction, the command must be given it or SqlClient refuses to run it.
        Try

            'Build our SQL Statement
            Const strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] " & _
                                     "FROM [SALESMAN]"

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    Using dtTable As New clsDtSALESMAN

                        'Fill the Table
                        daTable.Fill(dtTable)

                        'Return the First Row (if any rows returned) or Nothing (if no return rows)
                        If dtTable.Rows.Count > 0 Then
                            ' The cast works only while clsDtSALESMAN produces clsDrSALESMAN rows.
                            ' With no ORDER BY the server decides which row comes first, so on a
                            ' table of several rows the returned row is not fixed.
                            drResults = CType(dtTable.Rows(0), clsDrSALESMAN)
                        End If

                    End Using 'dtTable

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are passed on unwrapped. This Catch must stay above "Catch ex As
            ' Exception", because Catch clauses are tried in order and the general one would
            ' otherwise catch the abort first.
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return whether we found one or not.
        Return drResults

    End Function

#End Region

#Region " Custom GetDatarow - Get Data from the Database and Create a clsDrSALESMAN Object "

    ''' <summary>
    ''' This Function returns a clsDrSALESMAN object containing the
    ''' first row that matches the SQL Statement and SQL WHERE Clause,
    ''' or Nothing if no row matches.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection object to be used in querrying the Database</param>
    ''' <param name="stTransaction">SQL Transaction obkect if this process is part of a transactiom</param>
    ''' <param name="aspParams">Sql Parameter(s) for the SQL WHERE Clause</param>
    ''' <returns>New clsDrSALESMAN read from the Database</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrSALESMAN

        'Create the new row we are retrieving, and set it to nothing to start (no record).
        Dim drResults As clsDrSALESMAN = Nothing

        ' Every failure leaves as an ApplicationException holding the original as InnerException.
        ' This covers a bad parameter name, an explicit Nothing for the parameter array and server
        ' errors. Nothing is returned only when no row matches.
        Try

            'Build our WHERE Clause
            Dim spParam As SqlClient.SqlParameter 'Temp Parameter used to create the where clause
            ' Holds one condition string per parameter, in the order the parameters were passed.
            Dim liParams As New Generic.List(Of String) 'The list of WHERE Clause values we want to implement
            'The fields we want to SELECT
            Const strSQLSelectFields As String = "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]"

            'Build our initial SQL Statement (we will add the WHERE Clause after it (if any))
            Dim strSQL As String = "SELECT " & strSQLSelectFields & " FROM [SALESMAN]"
            'Loop throuigh our Parameters and create a WHERE Clause
            For Each spParam In aspParams
                ' The column name is taken from the parameter name, so every parameter must be
                ' named "@" plus a column of SALESMAN. This exception is thrown inside the Try, so
                ' callers receive it as the InnerException of the ApplicationException thrown
                ' below. A parameter with no name also fails here.
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes every leading and trailing "@", so "@CODE" becomes "[CODE] =
                ' @CODE". The name is not checked against the SELECT list, and an unknown column
                ' name makes the server reject the query.
                liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Conditions are joined with AND, so a row must match every parameter. For example,
            ' "@COMPANY_ID" and "@ID" give " WHERE [COMPANY_ID] = @COMPANY_ID AND [ID] = @ID".
            ' With no parameters no WHERE is added, and the whole table is read.
            If liParams.Count > 0 Then strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add the Parameters to our Command
                scCommand.Parameters.AddRange(aspParams)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    Using dtTable As New clsDtSALESMAN

                        'Fill the Table
                        daTable.Fill(dtTable)

                        'Return the First Row (if any rows returned) or Nothing (if no return rows)
                        If dtTable.Rows.Count > 0 Then
                            drResults = CType(dtTable.Rows(0), clsDrSALESMAN)
                        End If

                    End Using 'dtTable

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            ' This Catch must stay above the general Catch so that thread aborts are not wrapped.
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return whether we found one or not.
        Return drResults

    End Function

#End Region

#Region " Custom GetDatarowLike - Get Data from the Database and Create a clsDrSALESMAN Object "

    ''' <summary>
    ''' This Function returns a clsDrSALESMAN object containing the
    ''' first row that matches the SQL Statement and SQL WHERE Clause
    ''' and uses the LIKE keyword rather than the = sign for string values
    ''' </summary>
    ''' <param name="scConnection">SQL Connection object to be used in querrying the Database</param>
    ''' <param name="stTransaction">SQL Transaction obkect if this process is part of a transactiom</param>
    ''' <param name="aspParams">Sql Parameter(s) for the SQL WHERE Clause</param>
    ''' <returns>New clsDrSALESMAN read from the Database</returns>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrSALESMAN

        'Create the new row we are retrieving, and set it to nothing to start (no record).
        Dim drResults As clsDrSALESMAN = Nothing

        ' Failures are wrapped exactly as in GetDataRow. Nothing is returned only when no row
        ' matches the conditions.
        Try

            'Build our WHERE Clause
            Dim spParam As SqlClient.SqlParameter 'Temp Parameter used to create the where clause
            Dim liParams As New Generic.List(Of String) 'The list of WHERE Clause values we want to implement
            'The fields we want to SELECT
            Const strSQLSelectFields As String = "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]"

            'Build our initial SQL Statement (we will add the WHERE Clause after it (if any))
            Dim strSQL As String = "SELECT " & strSQLSelectFields & " FROM [SALESMAN]"
            'Loop throuigh our Parameters and create a WHERE Clause
            For Each spParam In aspParams
                ' The same "@" rule as in GetDataRow applies, because the column name still comes
                ' from the parameter name.
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only values whose type is String are compared with LIKE, so the caller supplies
                ' any wildcards. "SM%" for "@NAME" matches names starting with SM, while "SMITH"
                ' alone matches only that text. Any % or _ inside the value is read as a wildcard.
                ' Numbers, dates and DBNull.Value keep "=".
                If TypeOf spParam.Value Is String Then
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Under SQL Server's default ANSI_NULLS setting, a DBNull.Value compared with
                    ' "=" matches no row, so this cannot select rows whose column is NULL.
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Mixed parameters are joined the same way, for example " WHERE [NAME] LIKE @NAME AND
            ' [COMPANY_ID] = @COMPANY_ID".
            If liParams.Count > 0 Then strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add the Parameters to our Command
                scCommand.Parameters.AddRange(aspParams)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    Using dtTable As New clsDtSALESMAN

                        'Fill the Table
                        daTable.Fill(dtTable)

                        'Return the First Row (if any rows returned) or Nothing (if no return rows)
                        If dtTable.Rows.Count > 0 Then
                            ' Without ORDER BY, the first of several LIKE matches is not fixed, so
                            ' a loose pattern can return a different row each time.
                            drResults = CType(dtTable.Rows(0), clsDrSALESMAN)
                        End If

                    End Using 'dtTable

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            ' This Catch must stay above the general Catch so that thread aborts are not wrapped.
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataRow: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return whether we found one or not.
        Return drResults

    End Function

#End Region

#Region " Create Default GetDatatable - Get Data from the Database and Create a clsDtSALESMAN Object "

    ''' <summary>
    ''' This Function returns a clsDtSALESMAN object containing ALL rows
    ''' of the SALESMAN table
    ''' </summary>
    ''' <param name="scConnection">SQL Connection object to be used in querrying the Database</param>
    ''' <param name="stTransaction">SQL Transaction obkect if this process is part of a transactiom</param>
    ''' <returns>New clsDtSALESMAN filled from the Database</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtSALESMAN

        'Declare the new DataTable we are retrieving
        Dim dtResults As clsDtSALESMAN

        ' dtResults is returned only after Fill succeeds; every failure leaves through a Catch. An
        ' empty SALESMAN table gives an empty table, not Nothing. The caller owns the returned
        ' table and its disposal.
        Try

            'Build our SQL Statement
            Const strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] " & _
                                     "FROM [SALESMAN]"

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    dtResults = New clsDtSALESMAN

                    'Fill the Table
                    daTable.Fill(dtResults)

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled table.
        Return dtResults

    End Function

#End Region

#Region " Create Sort GetDatatable - Get Sorted Data from the Database and Create a clsDtSALESMAN Object "

    ''' <summary>
    ''' This Function returns a clsDtSALESMAN object containing ALL rows
    ''' of the SALESMAN table, sorted by the given ORDER BY Clause
    ''' </summary>
    ''' <param name="strOrderBy">The SQL ORDER BY Clause statement to sort by</param>
    ''' <param name="scConnection">SQL Connection object to be used in querrying the Database</param>
    ''' <param name="stTransaction">SQL Transaction obkect if this process is part of a transactiom</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtSALESMAN

        'Declare the new DataTable we are retrieving
        Dim dtResults As clsDtSALESMAN

        ' strOrderBy is appended as raw SQL text, not as a parameter, so it must be a valid ORDER
        ' BY list such as "[NAME], [ID] DESC". An empty string leaves "ORDER BY" with nothing
        ' after it, and the server rejects the query.
        Try

            'Build our SQL Statement
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                      "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                      "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                      "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                      "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] " & _
                                      "FROM [SALESMAN] ORDER BY " & strOrderBy

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    dtResults = New clsDtSALESMAN

                    'Fill the Table
                    daTable.Fill(dtResults)

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled table.
        Return dtResults

    End Function

#End Region

#Region " Custom GetDatatable - Get Data from the Database and Create a clsDtSALESMAN Object "

    ''' <summary>
    ''' Returns every SALESMAN row whose columns equal all the given parameters, as a new table
    ''' owned by the caller. With no parameters it returns the whole table, like the two-argument
    ''' overload.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtSALESMAN

        'Declare the new DataTable we are retrieving
        Dim dtResults As clsDtSALESMAN

        Try

            'Build our WHERE Clause
            Dim spParam As SqlClient.SqlParameter 'Temp Parameter used to create the where clause
            Dim liParams As New Generic.List(Of String) 'The list of WHERE Clause values we want to implement
            'The fields we want to SELECT
            Const strSQLSelectFields As String = "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]"

            'Build our initial SQL Statement (we will add the WHERE Clause after it (if any))
            Dim strSQL As String = "SELECT " & strSQLSelectFields & " FROM [SALESMAN]"
            'Loop throuigh our Parameters and create a WHERE Clause
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each parameter becomes "[column] = @column"; the column is the name with "@"
                ' trimmed off.
                liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' After the WHERE text is built, the caller's own parameter objects are added to the
            ' command. A SqlParameter can belong to only one parameter collection at a time, so
            ' the same objects cannot be passed to a second call.
            If liParams.Count > 0 Then strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add the Parameters to our Command
                scCommand.Parameters.AddRange(aspParams)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    dtResults = New clsDtSALESMAN

                    'Fill the Table
                    daTable.Fill(dtResults)

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled table.
        Return dtResults

    End Function

#End Region

#Region " Custom GetDataTableSort - Get Data from the Database and Create a clsDtSALESMAN Object "

    ''' <summary>
    ''' Returns the rows matching every parameter by "=", sorted by strOrderBy. If no row matches,
    ''' the result is an empty table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtSALESMAN

        'Declare the new DataTable we are retrieving
        Dim dtResults As clsDtSALESMAN

        Try

            'Build our WHERE Clause
            Dim spParam As SqlClient.SqlParameter 'Temp Parameter used to create the where clause
            Dim liParams As New Generic.List(Of String) 'The list of WHERE Clause values we want to implement
            'The fields we want to SELECT
            Const strSQLSelectFields As String = "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]"

            'Build our initial SQL Statement (we will add the WHERE Clause after it (if any))
            Dim strSQL As String = "SELECT " & strSQLSelectFields & " FROM [SALESMAN]"
            'Loop throuigh our Parameters and create a WHERE Clause
            For Each spParam In aspParams
                ' The name must start with "@"; otherwise this error reaches the caller wrapped in
                ' the ApplicationException below.
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If liParams.Count > 0 Then strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")
            ' ORDER BY must follow the WHERE clause, so it is appended only after the conditions
            ' are joined. strOrderBy is raw SQL text, as in the parameterless sort overload.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add the Parameters to our Command
                scCommand.Parameters.AddRange(aspParams)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    dtResults = New clsDtSALESMAN

                    'Fill the Table
                    daTable.Fill(dtResults)

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled table.
        Return dtResults

    End Function

#End Region

#Region " Custom GetDatatableLike - Get Data from the Database and Create a clsDtSALESMAN Object "

    ''' <summary>
    ''' Returns the rows matching every parameter, with String values compared by LIKE and all
    ''' others by "=". With no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtSALESMAN

        'Declare the new DataTable we are retrieving
        Dim dtResults As clsDtSALESMAN

        Try

            'Build our WHERE Clause
            Dim spParam As SqlClient.SqlParameter 'Temp Parameter used to create the where clause
            Dim liParams As New Generic.List(Of String) 'The list of WHERE Clause values we want to implement
            'The fields we want to SELECT
            Const strSQLSelectFields As String = "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]"

            'Build our initial SQL Statement (we will add the WHERE Clause after it (if any))
            Dim strSQL As String = "SELECT " & strSQLSelectFields & " FROM [SALESMAN]"
            'Loop throuigh our Parameters and create a WHERE Clause
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values use LIKE, so the caller adds % or _ for partial matches.
                ' DBNull.Value and non-string values keep "=".
                If TypeOf spParam.Value Is String Then
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If liParams.Count > 0 Then strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add the Parameters to our Command
                scCommand.Parameters.AddRange(aspParams)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    dtResults = New clsDtSALESMAN

                    'Fill the Table
                    daTable.Fill(dtResults)

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled table.
        Return dtResults

    End Function

#End Region

#Region " Custom GetDataTableLikeSort - Get Data from the Database and Create a clsDtSALESMAN Object "

    ''' <summary>
    ''' Same matching as GetDataTableLike, with the rows sorted by strOrderBy after any WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtSALESMAN

        'Declare the new DataTable we are retrieving
        Dim dtResults As clsDtSALESMAN

        Try

            'Build our WHERE Clause
            Dim spParam As SqlClient.SqlParameter 'Temp Parameter used to create the where clause
            Dim liParams As New Generic.List(Of String) 'The list of WHERE Clause values we want to implement
            'The fields we want to SELECT
            Const strSQLSelectFields As String = "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]"

            'Build our initial SQL Statement (we will add the WHERE Clause after it (if any))
            Dim strSQL As String = "SELECT " & strSQLSelectFields & " FROM [SALESMAN]"
            'Loop throuigh our Parameters and create a WHERE Clause
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values use LIKE and all others "="; wildcards must already be in the
                ' value.
                If TypeOf spParam.Value Is String Then
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If liParams.Count > 0 Then strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")
            ' Sorting must come after the WHERE clause, so strOrderBy is appended last, as raw SQL
            ' text.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add the Parameters to our Command
                scCommand.Parameters.AddRange(aspParams)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Table object (will automaticaly be filled with the Table's Columns
                    dtResults = New clsDtSALESMAN

                    'Fill the Table
                    daTable.Fill(dtResults)

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataTable: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled table.
        Return dtResults

    End Function

#End Region

#Region " Create Default GetDataset - Get Data from the Database and Create a clsDsSALESMAN Object "

    ''' <summary>
    ''' This Function returns a clsDsSALESMAN object containing ALL rows
    ''' of the SALESMAN table
    ''' </summary>
    ''' <param name="scConnection">SQL Connection object to be used in querrying the Database</param>
    ''' <param name="stTransaction">SQL Transaction obkect if this process is part of a transactiom</param>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsSALESMAN

        'Declare the new Dataset we are retrieving
        Dim dsResults As clsDsSALESMAN

        ' Fill with a table name puts the rows into the data set table called "SALESMAN", and Fill
        ' creates that table if the data set has none by that name. The caller owns the returned
        ' data set.
        Try

            'Build our SQL Statement
            Const strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
              "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
              "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
              "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
              "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] " & _
              "FROM [SALESMAN]"

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Dataset object
                    dsResults = New clsDsSALESMAN

                    'Fill the SALESMAN Table of the Dataset
                    daTable.Fill(dsResults, "SALESMAN")

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled dataset.
        Return dsResults

    End Function

#End Region

#Region " Create Sort GetDataset - Get Sorted Data from the Database and Create a clsDsSALESMAN Object "

    ''' <summary>
    ''' This Function returns a clsDsSALESMAN object containing ALL rows
    ''' of the SALESMAN table, sorted by the given ORDER BY Clause
    ''' </summary>
    ''' <param name="strOrderBy">The SQL ORDER BY Clause statement to sort by</param>
    ''' <param name="scConnection">SQL Connection object to be used in querrying the Database</param>
    ''' <param name="stTransaction">SQL Transaction obkect if this process is part of a transactiom</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsSALESMAN

        'Declare the new dataset we are retrieving
        Dim dsResults As clsDsSALESMAN

        ' strOrderBy is raw SQL text. An empty or invalid list makes the server reject the query,
        ' and the error is wrapped below.
        Try

            'Build our SQL Statement
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive] " & _
                                     "FROM [SALESMAN] ORDER BY " & strOrderBy

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Dataset object
                    dsResults = New clsDsSALESMAN

                    'Fill the SALESMAN Table of the Dataset
                    daTable.Fill(dsResults, "SALESMAN")

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled dataset.
        Return dsResults

    End Function

#End Region

#Region " Custom GetDataset - Get Data from the Database and Create a clsDsSALESMAN Object "

    ''' <summary>
    ''' Returns a new data set whose "SALESMAN" table holds every row whose columns equal all the
    ''' given parameters. With no parameters it holds the whole table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSALESMAN

        'Declare the new dataset we are retrieving
        Dim dsResults As clsDsSALESMAN

        Try

            'Build our WHERE Clause
            Dim spParam As SqlClient.SqlParameter 'Temp Parameter used to create the where clause
            Dim liParams As New Generic.List(Of String) 'The list of WHERE Clause values we want to implement
            'The fields we want to SELECT
            Const strSQLSelectFields As String = "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]"

            'Build our initial SQL Statement (we will add the WHERE Clause after it (if any))
            Dim strSQL As String = "SELECT " & strSQLSelectFields & " FROM [SALESMAN]"
            'Loop throuigh our Parameters and create a WHERE Clause
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each parameter becomes "[column] = @column"; the column is the name with "@"
                ' trimmed off.
                liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters no WHERE is added, so the data set receives every row.
            If liParams.Count > 0 Then strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add the Parameters to our Command
                scCommand.Parameters.AddRange(aspParams)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Dataset object
                    dsResults = New clsDsSALESMAN

                    'Fill the SALESMAN Table of the Dataset
                    daTable.Fill(dsResults, "SALESMAN")

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled dataset.
        Return dsResults

    End Function

#End Region

#Region " Custom GetDatasetSort - Get Sorted Data from the Database and Create a clsDsSALESMAN Object "

    ''' <summary>
    ''' Same as the parameter overload of GetDataSet, with strOrderBy appended after any WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSALESMAN

        'Declare the new dataset we are retrieving
        Dim dsResults As clsDsSALESMAN

        Try

            'Build our WHERE Clause
            Dim spParam As SqlClient.SqlParameter 'Temp Parameter used to create the where clause
            Dim liParams As New Generic.List(Of String) 'The list of WHERE Clause values we want to implement
            'The fields we want to SELECT
            Const strSQLSelectFields As String = "[RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], " & _
                                     "[CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], " & _
                                     "[HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], " & _
                                     "[HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], " & _
                                     "[HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]"

            'Build our initial SQL Statement (we will add the WHERE Clause after it (if any))
            Dim strSQL As String = "SELECT " & strSQLSelectFields & " FROM [SALESMAN]"
            'Loop throuigh our Parameters and create a WHERE Clause
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If liParams.Count > 0 Then strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")
            ' Sorting must come after the WHERE clause, so strOrderBy is appended last, as raw SQL
            ' text.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            'Create our new COMMAND object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add the Parameters to our Command
                scCommand.Parameters.AddRange(aspParams)
                'Create the new Data Adapter to fill our new DataTable
                Using daTable As New SqlClient.SqlDataAdapter(scCommand)

                    'Create our new Dataset object
                    dsResults = New clsDsSALESMAN

                    'Fill the SALESMAN Table of the Dataset
                    daTable.Fill(dsResults, "SALESMAN")

                End Using 'daTable
            End Using 'scCommand

        Catch ex As Threading.ThreadAbortException
            Throw 'Catch Best practice for Thread.Abort

        Catch ex As Exception
            'Wrap then throw exception
            Throw New ApplicationException("clsDbSALESMAN.GetDataSet: Error retrieving data from table ""SALESMAN"": " & ex.Message, ex)
        End Try

        'Return the filled dataset.
        Return dsResults

    End Function

#End Region

End Class
