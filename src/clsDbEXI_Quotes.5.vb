Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbEXI_Quotes
 

#Region " Methods: Select "


   ''' <summary>
   ''' Fills a typed DataTable, not a DataSet, with the rows whose RecordID matches, ordered by
   ''' strOrderBy. Any failure other than a thread abort is rethrown as ApplicationException.
   ''' </summary>
   Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidRecordID As System.Guid) As clsDtEXI_Quotes
      Dim dtReturn As clsDtEXI_Quotes

      Try
         ' The sort string is concatenated into the query text, so it is validated before the SQL
         ' is built. A rejection is caught below and rethrown wrapped, with this exception as
         ' InnerException.
         CheckOrderByClause(strOrderBy)

         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         Dim strSelectSQL As String
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes] " & _
         "WHERE [RecordID] = @RecordID " & _
         "ORDER BY " & strOrderBy

         '----- Create the command object, passing it the
         '----- SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            ' The name must match the @RecordID placeholder in the query text above.
            cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)
            '----- Create the DataAdapter & DataTable.
            Using daList As New SqlDataAdapter(cmdSelect)
               ' Fill opens and closes the connection only when it starts closed. A connection
               ' that is already open is left open.
               dtReturn = New clsDtEXI_Quotes
               '----- Fill the DataTable.
               daList.Fill(dtReturn) ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         ' A thread abort is rethrown unchanged so the general handler below does not wrap it in
         ' ApplicationException.
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataTable: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
         '----- NOTE: this call does not return.
      End Try

      ' Every catch branch throws, so reaching this line means dtReturn was assigned inside the
      ' Using block.
      Return dtReturn

   End Function

   ''' <summary>
   ''' Returns every row of the table. No WHERE and no ORDER BY are sent, so row order is whatever
   ''' the server returns.
   ''' </summary>
   Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsEXI_Quotes
      '-------------------------------------------------------
      '----- Returns all of the fields and rows from the table.
      '-------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Create the command object, passing it the
         '----- SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               ' Passing "EXI_Quotes" as the source table name makes Fill load into the data set's
               ' table of that name, creating that table if the data set lacks it.
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataSet: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Returns every row sorted by strOrderBy. CheckOrderByClause allows only column names or column
   ''' ordinals, each with an optional ASC or DESC.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsEXI_Quotes
      '---------------------------------------------------------------------------------
      '----- Returns all of the fields and rows from the table. Sorts the rows using
      '----- the given ORDER BY string (e.g. "LastName Desc, FirstName Desc").
      '----- Wrap reserved word database objects (e.g. table & field names) in square brackets
      '----- as in the example above.
      '-----
      '----- Normally this is used to override the default sort or specify a sort when
      '----- the default sort is insufficient. However if the default is no sort, then
      '----- any call to this method specifies a sort.
      '---------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim strSelectSQL As String

      Try
         ' The check runs before any SQL is built, so a rejected sort never reaches the server.
         CheckOrderByClause(strOrderBy)

         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes] " & _
         "ORDER BY " & strOrderBy

         '----- Create the command object, passing it the
         '----- SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataSet: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
      '------------------------------------------------------------------------------------------------
      '----- Searches for data matching the given parameters. All queries are generated as an inclusive
      '-----    search, so you can search on one or all fields in the table.
      '----- Always returns all of the fields from all rows matching the given parameters.
      '------------------------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      ' Holds one condition per parameter, in argument order.
      Dim aList As New List(Of String)
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Add the given parameters to the query.
         For Each spParam As SqlParameter In aspParams
            ' A name without the "@" would appear in the SQL text as a bare word rather than a
            ' parameter reference. It is rejected before the query is built, and the catch below
            ' wraps this exception.
            If Not (spParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' Trim strips "@" from both ends of the name. Parameter names must therefore be real
            ' columns of EXI_Quotes, or the server rejects the query.
            aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
         Next

         If aList.Count > 0 Then
            ' For example, @BranchID and @Synced give " WHERE [BranchID] = @BranchID AND [Synced]
            ' = @Synced".
            strSelectSQL &= " WHERE " & Join(aList.ToArray, " AND ")
         End If

         '----- Create the command object, passing it the SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            '----- Add parameters to the command.
            cmdSelect.Parameters.AddRange(aspParams)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               ' The caller's SqlParameter objects now belong to this command's collection. A
               ' SqlParameter can sit in only one collection at a time, so every call needs its
               ' own parameter instances.
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataSet: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Works like the exact-match search above, with ORDER BY strOrderBy appended after the WHERE
   ''' clause.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
      '------------------------------------------------------------------------------------------------
      '----- Searches for data matching the given parameters. All queries are generated as an inclusive
      '-----    search, so you can search on one or all fields in the table.
      '----- Sorts the rows using the given ORDER BY string (e.g. "LastName Desc, FirstName Desc").
      '----- Wrap reserved word database objects (e.g. table & field names) in square brackets
      '----- as in the example above.
      '-----
      '----- Always returns all of the fields from all rows matching the given parameters.
      '-----
      '----- Normally this is used to override the default sort or specify a sort when
      '----- the default sort is insufficient. However if the default is no sort, then
      '----- any call to this method specifies a sort.
      '------------------------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim aList As New List(Of String)
      Dim strSelectSQL As String

      Try
         ' This check runs before the parameter loop, so an invalid sort string is reported even
         ' when the parameters are also malformed.
         CheckOrderByClause(strOrderBy)

         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Add the given parameters to the query.
         For Each spParam As SqlParameter In aspParams
            If Not (spParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
         Next

         If aList.Count > 0 Then
            ' WHERE must come before ORDER BY in SQL, which is why the sort is appended only after
            ' this step.
            strSelectSQL &= " WHERE " & Join(aList.ToArray, " AND ")
         End If

         '----- Add the given sort order.
         strSelectSQL &= " ORDER BY " & strOrderBy

         '----- Create the command object, passing it the SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            '----- Add parameters to the command.
            cmdSelect.Parameters.AddRange(aspParams)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataSet: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
      '------------------------------------------------------------------------------------------------
      '----- Searches for data matching the given parameters. String parameters use the SQL LIKE
      '-----    operator for wildcard searching; non-string parameters use SQL equality.
      '----- Always returns all of the fields from all rows matching the given parameters.
      '------------------------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim aList As New List(Of String)
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Add the given parameters to the query.
         For Each spParam As SqlParameter In aspParams
            If Not (spParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' The operator follows the runtime type of Value, not SqlDbType. A Value of Nothing,
            ' DBNull or a number therefore uses "=", and under default ANSI_NULLS settings "=
            ' NULL" matches no rows.
            If TypeOf spParam.Value Is String Then
               '----- Use LIKE operator.
               aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
            Else
               '----- Use equality operator.
               aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            End If
         Next

         If aList.Count > 0 Then
            strSelectSQL &= " WHERE " & Join(aList.ToArray, " AND ")
         End If

         '----- Create the command object, passing it the SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            '----- Add parameters to the command.
            cmdSelect.Parameters.AddRange(aspParams)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataSet: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Same wildcard search, with a checked ORDER BY appended after the WHERE clause.
   ''' </summary>
   Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
      '------------------------------------------------------------------------------------------------
      '----- Searches for data matching the given parameters. String parameters use the SQL LIKE
      '-----    operator for wildcard searching; non-string parameters use SQL equality.
      '----- Always returns all of the fields from all rows matching the given parameters.
      '----- Sorts the rows using the given ORDER BY string (e.g. "LastName Desc, FirstName Desc").
      '----- Wrap reserved word database objects (e.g. table & field names) in square brackets 
      '----- as in the example above.
      '------------------------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim aList As New List(Of String)
      Dim strSelectSQL As String

      Try
         ' The sort is validated before the LIKE and "=" conditions are built.
         CheckOrderByClause(strOrderBy)

         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Add the given parameters to the query.
         For Each spParam As SqlParameter In aspParams
            If Not (spParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            If TypeOf spParam.Value Is String Then
               '----- Use LIKE operator.
               aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
            Else
               '----- Use equality operator.
               aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            End If
         Next

         If aList.Count > 0 Then
            strSelectSQL &= " WHERE " & Join(aList.ToArray, " AND ")
         End If

         '----- Add the given sort order.
         strSelectSQL &= " ORDER BY " & strOrderBy

         '----- Create the command object, passing it the SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            '----- Add parameters to the command.
            cmdSelect.Parameters.AddRange(aspParams)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataSet: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Loads the rows whose RecordID equals guidRecordID into the data set's "EXI_Quotes" table. An
   ''' unmatched ID yields an empty table, not an error.
   ''' </summary>
   Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidRecordID As System.Guid) As clsDsEXI_Quotes
      '-----------------------------------------------------
      '----- Returns all of the fields from a single record.
      '-----------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes] " & _
         "WHERE [RecordID] = @RecordID"

         '----- Create the command object, passing it the
         '----- SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataSet: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Same single-record lookup, with a checked ORDER BY appended after the WHERE clause.
   ''' </summary>
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidRecordID As System.Guid) As clsDsEXI_Quotes
      '---------------------------------------------------------------------------------
      '----- Returns all of the fields from a single record. Sorts the rows using
      '----- the given ORDER BY string (e.g. "LastName Desc, FirstName Desc").
      '----- Wrap reserved word database objects (e.g. table & field names) in square brackets
      '----- as in the example above.
      '-----
      '----- Normally this is used to override the default sort or specify a sort when
      '----- the default sort is insufficient. However if the default is no sort, then
      '----- any call to this method specifies a sort.
      '---------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim strSelectSQL As String

      Try
         CheckOrderByClause(strOrderBy)

         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes] " & _
         "WHERE [RecordID] = @RecordID " & _
         "ORDER BY " & strOrderBy

         '----- Create the command object, passing it the
         '----- SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataSet: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Runs the same query as GetDataSet by RecordID. It differs only in naming "GetRecord" in the
   ''' wrapped error message.
   ''' </summary>
   Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidRecordID As System.Guid) As clsDsEXI_Quotes
      '-------------------------------------------------------------------------------------
      '----- Returns all of the fields from a single record. This is identical functionally
      '-----    to the GetRecord(ByVal guidRecordID As System.Guid) method, with the addition
      '-----    of a required Connection parameter which is suitable when executing within a
      '-----    Transaction scope.
      '-------------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes] " & _
         "WHERE [RecordID] = @RecordID"

         '----- Create the command object, passing it the
         '----- SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetRecord: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Same exact-match search as GetDataSet with parameters, and the same rules for parameter names
   ''' apply. Errors are reported under "GetRecord".
   ''' </summary>
   Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
      '------------------------------------------------------------------------------------------------
      '----- Searches for data matching the given parameters. All queries are generated as an inclusive
      '-----    search, so you can search on one or all fields in the table.
      '----- Always returns all of the fields from all rows matching the given parameters.
      '------------------------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim aList As New List(Of String)
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Add the given parameters to the query.
         For Each spParam As SqlParameter In aspParams
            If Not (spParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
         Next

         If aList.Count > 0 Then
            strSelectSQL &= " WHERE " & Join(aList.ToArray, " AND ")
         End If

         '----- Create the command object, passing it the SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            '----- Add parameters to the command.
            cmdSelect.Parameters.AddRange(aspParams)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetRecord: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Same wildcard search as GetDataSetLike. Only String values use LIKE, and errors are reported
   ''' under "GetRecord".
   ''' </summary>
   Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
      '------------------------------------------------------------------------------------------------
      '----- Searches for data matching the given parameters. String parameters use the SQL LIKE
      '-----    operator for wildcard searching; non-string parameters use SQL equality.
      '----- Always returns all of the fields from all rows matching the given parameters.
      '------------------------------------------------------------------------------------------------
      Dim dsReturn As clsDsEXI_Quotes
      Dim aList As New List(Of String)
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Add the given parameters to the query.
         For Each spParam As SqlParameter In aspParams
            If Not (spParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            If TypeOf spParam.Value Is String Then
               '----- Use LIKE operator.
               aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
            Else
               '----- Use equality operator.
               aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            End If
         Next

         If aList.Count > 0 Then
            strSelectSQL &= " WHERE " & Join(aList.ToArray, " AND ")
         End If

         '----- Create the command object, passing it the SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
            '----- Add parameters to the command.
            cmdSelect.Parameters.AddRange(aspParams)
            '----- Create the DataAdapter & DataSet.
            Using daList As New SqlDataAdapter(cmdSelect)
               dsReturn = New clsDsEXI_Quotes
               '----- Fill the DataSet.
               daList.Fill(dsReturn, "EXI_Quotes") ' Opens & closes the connection automatically.
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetRecord: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return dsReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

#End Region

#Region " Methods: GetDataRow "


   ''' <summary>
   ''' Returns the first row of the whole table, or Nothing when the table is empty. No ORDER BY is
   ''' sent, so which row comes first is not fixed.
   ''' </summary>
   Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDrEXI_Quotes
      '-------------------------------------------------------
      '----- Returns all of the fields from the first row of the table.
      '-------------------------------------------------------
      Dim drReturn As clsDrEXI_Quotes = Nothing
      Dim strSelectSQL As String

      ' The command carries stTransaction because SqlClient refuses to run a command on a
      ' connection with a pending local transaction unless the command is given that transaction.
      ' Pass Nothing when no transaction is open.
      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Create the command object, passing it the
         '----- SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection, stTransaction)
            '----- Create the DataAdapter & DataTable.
            Using daList As New SqlDataAdapter(cmdSelect)
               ' Every row is read, but only the first one is kept.
               Using dtReturn As New clsDtEXI_Quotes
                  '----- Fill the DataTable.
                  daList.Fill(dtReturn) ' Opens & closes the connection automatically.
                  '----- Make sure we got a row.
                  If (dtReturn.Rows.Count > 0) Then
                     ' The cast needs clsDtEXI_Quotes to create clsDrEXI_Quotes rows. Any other
                     ' row type raises InvalidCastException, which the catch below wraps.
                     drReturn = CType(dtReturn.Rows(0), clsDrEXI_Quotes)
                  End If
               End Using
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataRow: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      ' Stays Nothing when the fill returned no rows.
      Return drReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Returns the first row matching all parameters exactly, or Nothing when none match. With
   ''' several matches, which one is returned is not fixed, because no ORDER BY is sent.
   ''' </summary>
   Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrEXI_Quotes
      '------------------------------------------------------------------------------------------------
      '----- Searches for data matching the given parameters. All queries are generated as an inclusive
      '-----    search, so you can search on one or all fields in the table.
      '----- Returns all of the fields from the first row matching the given parameters.
      '------------------------------------------------------------------------------------------------
      Dim drReturn As clsDrEXI_Quotes = Nothing
      Dim aList As New List(Of String)
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Add the given parameters to the query.
         For Each spParam As SqlParameter In aspParams
            If Not (spParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
         Next

         If aList.Count > 0 Then
            strSelectSQL &= " WHERE " & Join(aList.ToArray, " AND ")
         End If

         '----- Create the command object, passing it the SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection, stTransaction)
            '----- Add parameters to the command.
            cmdSelect.Parameters.AddRange(aspParams)
            '----- Create the DataAdapter & DataTable.
            Using daList As New SqlDataAdapter(cmdSelect)
               Using dtReturn As New clsDtEXI_Quotes
                  '----- Fill the DataTable.
                  daList.Fill(dtReturn) ' Opens & closes the connection automatically.
                  '----- Make sure we got a row.
                  If (dtReturn.Rows.Count > 0) Then
                     drReturn = CType(dtReturn.Rows(0), clsDrEXI_Quotes)
                  End If
               End Using
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataRow: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return drReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Returns the first row of a wildcard search, or Nothing. LIKE is used only for String values,
   ''' as in GetDataSetLike.
   ''' </summary>
   Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrEXI_Quotes
      '------------------------------------------------------------------------------------------------
      '----- Searches for data matching the given parameters. String parameters use the SQL LIKE
      '-----    operator for wildcard searching; non-string parameters use SQL equality.
      '----- Returns all of the fields from the first row matching the given parameters.
      '------------------------------------------------------------------------------------------------
      Dim drReturn As clsDrEXI_Quotes = Nothing
      Dim aList As New List(Of String)
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes]"

         '----- Add the given parameters to the query.
         For Each spParam As SqlParameter In aspParams
            If Not (spParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            If TypeOf spParam.Value Is String Then
               '----- Use LIKE operator.
               aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
            Else
               '----- Use equality operator.
               aList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            End If
         Next

         If aList.Count > 0 Then
            strSelectSQL &= " WHERE " & Join(aList.ToArray, " AND ")
         End If

         '----- Create the command object, passing it the SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection, stTransaction)
            '----- Add parameters to the command.
            cmdSelect.Parameters.AddRange(aspParams)
            '----- Create the DataAdapter & DataTable.
            Using daList As New SqlDataAdapter(cmdSelect)
               Using dtReturn As New clsDtEXI_Quotes
                  '----- Fill the DataTable.
                  daList.Fill(dtReturn) ' Opens & closes the connection automatically.
                  '----- Make sure we got a row.
                  If (dtReturn.Rows.Count > 0) Then
                     drReturn = CType(dtReturn.Rows(0), clsDrEXI_Quotes)
                  End If
               End Using
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataRow: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return drReturn
      '----- This statement will not be executed if exception was thrown.
   End Function

   ''' <summary>
   ''' Returns the row for the given RecordID inside stTransaction, or Nothing when no row has that
   ''' ID.
   ''' </summary>
   Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As System.Guid) As clsDrEXI_Quotes
      '-----------------------------------------------------
      '----- Returns all of the fields from a single record.
      '-----------------------------------------------------
      Dim drReturn As clsDrEXI_Quotes = Nothing
      Dim strSelectSQL As String

      Try
         '----- Build the SQL query. We explicitly list the table fields instead of
         '----- using an asterisk in order to control the order of the fields.
         strSelectSQL = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] " & _
         "FROM [EXI_Quotes] " & _
         "WHERE [RecordID] = @RecordID"

         '----- Create the command object, passing it the
         '----- SQL string and the Connection object.
         Using cmdSelect As New SqlCommand(strSelectSQL, scConnection, stTransaction)
            cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)
            '----- Create the DataAdapter & DataTable.
            Using daList As New SqlDataAdapter(cmdSelect)
               Using dtReturn As New clsDtEXI_Quotes
                  '----- Fill the DataTable.
                  daList.Fill(dtReturn) ' Opens & closes the connection automatically.
                  '----- Make sure we got a row.
                  If (dtReturn.Rows.Count > 0) Then
                     drReturn = CType(dtReturn.Rows(0), clsDrEXI_Quotes)
                  End If
               End Using
            End Using
         End Using


      Catch exp As System.Threading.ThreadAbortException
         Throw

      Catch exp As Exception
         '----- Some other kind of exception.
         Throw New ApplicationException( _
            "clsDbEXI_Quotes.GetDataRow: " & _
            "Error retrieving data from table ""EXI_Quotes"": " & exp.Message, exp)
      End Try

      Return drReturn
      '----- This statement will not be executed if exception was thrown.
   End Function
#End Region

#Region " Methods: Helpers "

   ''' <summary>
   ''' Every Sort method calls this before appending the ORDER BY string to the SQL text as-is,
   ''' because a sort order cannot be passed as a SqlParameter. A null or empty string passes
   ''' without any check.
   ''' </summary>
   Private Shared Sub CheckOrderByClause(ByVal strOrderBy As String)
      '----- Only column names (optionally bracketed) with an optional ASC/DESC are allowed.
      If String.IsNullOrEmpty(strOrderBy) Then Return
      ' Each comma-separated term is checked on its own. A trailing comma, as in "AccountID,",
      ' leaves an empty last term that fails the pattern and throws.
      For Each strTerm As String In strOrderBy.Split(","c)
         ' A term is either one bracketed name or one run of word characters, optionally followed
         ' by ASC or DESC in any case. A bracketed name may hold any character except "]", so it
         ' may contain spaces. "[DateEntered] desc, AccountID" passes, while "LEN(Location)" and
         ' "AccountID DESC NULLS" fail. A bare number also passes, so "2 DESC" sorts by the second
         ' selected column, BranchID.
         If Not Regex.IsMatch(strTerm, "^\s*(\[[^\]]+\]|\w+)(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
            ' The message quotes the whole sort string, not just the failing term. Callers run
            ' this inside their Try, so this exception reaches their own callers wrapped in a
            ' second ApplicationException.
            Throw New ApplicationException("Invalid sort order: " & strOrderBy)
         End If
      Next
   End Sub

#End Region

End Class
