' Reads rows of the EXI_Quotes table into either a typed table (clsDtEXI_Quotes) or a typed
' DataSet (clsDsEXI_Quotes), always selecting the same thirteen columns. Each Shared method builds
' one SELECT statement and runs it through a SqlDataAdapter on the caller's connection and
' optional transaction. It then returns a newly filled object, and no state is kept between calls.
' Filters are either a single RecordID Guid or SqlParameters whose names serve as both column
' names and placeholders, joined with AND and compared by equality, or by LIKE for string values
' in the Like variants. Sort variants append caller-supplied ORDER BY text after any WHERE clause,
' and every failure except a thread abort is rethrown as an ApplicationException wrapping the
' original.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbEXI_Quotes

#Region "Methods to populate typed DataTables"

  ''' <summary>
  ''' Returns every row of EXI_Quotes, unfiltered and in whatever order the server produces, as a
  ''' new typed table. The connection may be open or closed: SqlDataAdapter.Fill opens a closed
  ''' connection for the call and closes it again, and leaves an open one open. stTransaction may be
  ''' Nothing, but when the connection has a pending transaction it must be that transaction, or
  ''' SqlClient refuses to run the command.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' The adapter is given only a SelectCommand, so it is used purely to read; no insert,
        ' update or delete commands exist on it.
        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim tblResults As New clsDtEXI_Quotes
          ' Fill adds one DataRow per result row, and under the default MissingSchemaAction it
          ' also adds any result column the typed table lacks. A table with no matching rows still
          ' comes back as an empty table, never Nothing.
          adTable.Fill(tblResults)

          ' Return requested data.
          Return tblResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      ' A ThreadAbortException is rethrown as it is, so the general handler below does not report
      ' an abort as a data error.
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' Same unfiltered read as the first GetDataTable, with strOrderBy appended verbatim after ORDER
  ''' BY. It must therefore be valid SQL text such as "[DateEntered] DESC, [WorkOrderNo]". An empty
  ''' string leaves a bare ORDER BY, which the server rejects, and the caller receives that as an
  ''' ApplicationException.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDtEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] ORDER BY " & strOrderBy
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim tblResults As New clsDtEXI_Quotes
          ' Rows are added in the order the server sorted them, so the table's row order follows
          ' strOrderBy until the caller sorts a view differently.
          adTable.Fill(tblResults)

          ' Return requested data.
          Return tblResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      ' Aborts pass through untouched here as in every method of this class.
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        ' A name without '@' is rejected before any SQL is built, because the name is used
        ' verbatim as the placeholder. This exception is raised inside the Try, so the general
        ' handler catches it and wraps it again, and the caller sees it behind the GetDataTable
        ' message prefix.
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Trim removes '@' from both ends, so "@AssetNo" becomes "AssetNo", and the square
        ' brackets quote it as an identifier. A parameter whose Value is DBNull produces "= NULL",
        ' which matches no rows under SQL Server's default ANSI_NULLS setting.
        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      ' Testing the count keeps an empty ParamArray from leaving a dangling WHERE keyword.
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
      End If
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' The caller's own SqlParameter objects are attached, not copies. Each one must not
        ' already belong to another command's parameter collection, or AddRange throws an
        ' ArgumentException, which the handler below wraps. The placeholders built above come from
        ' these same names, so each placeholder has a matching parameter.
        cmdSelect.Parameters.AddRange(aspParams)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim tblResults As New clsDtEXI_Quotes
          ' Only rows meeting every AND condition are added; if none match, the typed table is
          ' returned empty.
          adTable.Fill(tblResults)

          ' Return requested data.
          Return tblResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      ' Rethrown unchanged so the abort keeps its own type.
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        ' The prefix check runs before the SQL text is finished, so a bad name aborts the call
        ' before anything reaches the server.
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
      End If
      ' ORDER BY is appended only after the WHERE clause is complete, because SQL requires it to
      ' follow WHERE. It is appended even when there are no filters, so strOrderBy is needed in
      ' every case.
      strSQL &= " ORDER BY " & strOrderBy
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' Parameters are attached after the text is final; the SQL only names them, and their
        ' values are sent separately.
        cmdSelect.Parameters.AddRange(aspParams)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim tblResults As New clsDtEXI_Quotes
          adTable.Fill(tblResults)

          ' Return requested data.
          Return tblResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  Friend Shared Function GetDataTableLike( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' The branch is chosen from the runtime type of Value, not from the parameter's SqlDbType,
        ' so a string value on a parameter declared with another SqlDbType still produces LIKE.
        ' Wildcard characters in the value ('%', '_', '[') are interpreted by LIKE, so a literal
        ' one has to be escaped by the caller.
        If TypeOf spParam.Value Is String Then
          strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          ' Numbers, Booleans, Guids and dates take this exact-match branch.
          strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
      End If
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' Mixed LIKE and equality placeholders are all bound here by name; their order in the
        ' array does not matter.
        cmdSelect.Parameters.AddRange(aspParams)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim tblResults As New clsDtEXI_Quotes
          adTable.Fill(tblResults)

          ' Return requested data.
          Return tblResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  Friend Shared Function GetDataTableLikeSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' In the example above, the Boolean True for @Exported is not a String, so it takes the
        ' equality branch.
        If TypeOf spParam.Value Is String Then
          strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
      End If
      ' The sort clause goes after the finished WHERE clause and is present even when the
      ' ParamArray is empty.
      strSQL &= " ORDER BY " & strOrderBy
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' Same ownership rule as the other ParamArray methods: the parameters must not already be
        ' attached to another command.
        cmdSelect.Parameters.AddRange(aspParams)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim tblResults As New clsDtEXI_Quotes
          adTable.Fill(tblResults)

          ' Return requested data.
          Return tblResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' Reads the rows whose RecordID equals the given Guid into a typed table. The result has zero
  ''' rows when nothing matches. The method does not check how many rows came back, so callers that
  ''' expect exactly one must test Rows.Count themselves.
  ''' </summary>
  Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidRecordID As Guid) As clsDtEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' AddWithValue infers SqlDbType.UniqueIdentifier from the Guid, so the server compares
        ' GUID values, not text. The name must match the "@RecordID" placeholder in the SQL above.
        cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim tblResults As New clsDtEXI_Quotes
          ' The filled table is a separate object, so it stays usable after the command and
          ' adapter are disposed at the end of the Using blocks.
          adTable.Fill(tblResults)

          ' Return data.
          Return tblResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' The RecordID-filtered read with ORDER BY text appended. The sort only changes the result when
  ''' more than one row shares the given RecordID.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidRecordID As Guid) As clsDtEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID ORDER BY " & strOrderBy
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' Bound the same way as in the unsorted RecordID overload; strOrderBy is not a parameter
        ' and is part of the SQL text.
        cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim tblResults As New clsDtEXI_Quotes
          adTable.Fill(tblResults)

          ' Return data.
          Return tblResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataTable: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

#End Region

#Region "Methods to populate typed DataSets."

  ''' <summary>
  ''' Returns every row of EXI_Quotes inside a new typed DataSet instead of a standalone table. The
  ''' connection and transaction rules are the same as for GetDataTable.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim dsResults As New clsDsEXI_Quotes
          ' Passing "EXI_Quotes" makes Fill load the DataSet table of that name, creating a table
          ' with that name if the set has none.
          adTable.Fill(dsResults, "EXI_Quotes")

          ' Return requested data.
          Return dsResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      ' Aborts pass through unwrapped here too; other errors get the GetDataSet prefix instead of
      ' GetDataTable.
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' DataSet form of the sorted unfiltered read; strOrderBy follows the same rules as in
  ''' GetDataTableSort.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDsEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] ORDER BY " & strOrderBy
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim dsResults As New clsDsEXI_Quotes
          ' The rows inside the set's EXI_Quotes table keep the server's sort order.
          adTable.Fill(dsResults, "EXI_Quotes")

          ' Return requested data.
          Return dsResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  Friend Shared Function GetDataSet( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Each parameter adds one equality condition; conditions are later joined with AND, never
        ' OR.
        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
      End If
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' These parameters are owned by this command for the call; the same instances cannot be
        ' passed on while still in another command's collection.
        cmdSelect.Parameters.AddRange(aspParams)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim dsResults As New clsDsEXI_Quotes
          adTable.Fill(dsResults, "EXI_Quotes")

          ' Return requested data.
          Return dsResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' DataSet form of the filtered and sorted read. The WHERE clause is built first, then ORDER BY
  ''' is added.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Equality only: string values are compared with "=" here, unlike the Like variants.
        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
      End If
      ' Appended after the optional WHERE, so the statement stays valid with or without filters.
      strSQL &= " ORDER BY " & strOrderBy
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        cmdSelect.Parameters.AddRange(aspParams)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim dsResults As New clsDsEXI_Quotes
          adTable.Fill(dsResults, "EXI_Quotes")

          ' Return requested data.
          Return dsResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' DataSet form of the Like filter. A String value uses LIKE and any other value uses "=", all
  ''' combined with AND.
  ''' </summary>
  Friend Shared Function GetDataSetLike( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' As in GetDataTableLike, the runtime type of Value decides between LIKE and "=".
        If TypeOf spParam.Value Is String Then
          strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
      End If
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' Parameter values travel separately from the SQL text, including LIKE patterns.
        cmdSelect.Parameters.AddRange(aspParams)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim dsResults As New clsDsEXI_Quotes
          adTable.Fill(dsResults, "EXI_Quotes")

          ' Return requested data.
          Return dsResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' DataSet form of the Like filter with caller-supplied ORDER BY text added after the WHERE
  ''' clause.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strWhere As New List(Of String)
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes]"
      Dim spParam As SqlParameter
      For Each spParam In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' A String value gets LIKE; everything else gets equality.
        If TypeOf spParam.Value Is String Then
          strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
      End If
      ' Sorting is applied last, after every filter condition.
      strSQL &= " ORDER BY " & strOrderBy
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        cmdSelect.Parameters.AddRange(aspParams)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim dsResults As New clsDsEXI_Quotes
          ' Rows are loaded into the set's EXI_Quotes table in the sorted order.
          adTable.Fill(dsResults, "EXI_Quotes")

          ' Return requested data.
          Return dsResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' DataSet form of the RecordID lookup. The set's EXI_Quotes table is left empty when no row has
  ''' that Guid.
  ''' </summary>
  Friend Shared Function GetDataSet( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidRecordID As Guid) As clsDsEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        ' Inferred as UniqueIdentifier from the Guid type, matching the @RecordID placeholder.
        cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim dsResults As New clsDsEXI_Quotes
          adTable.Fill(dsResults, "EXI_Quotes")

          ' Return data.
          Return dsResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetDataSet: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try
  End Function

  ''' <summary>
  ''' Runs the same query and fill as the Guid overload of GetDataSet and returns the same kind of
  ''' set. It differs only in the GetRecord prefix on its error message. When the Guid matches
  ''' nothing, it returns a set with zero rows, not Nothing.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecordID As Guid) As clsDsEXI_Quotes
    Try
      ' Build the SQL command string.
      Dim strSQL As String = "SELECT [RecordID], [BranchID], [AccountID], [Location], [SaleManID], [WorkOrderNo], [AssetNo], [SupplierCode], [DateEntered], [TransHID], [Synced], [Exported], [IsRivetQuote] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID"
      ' Execute the query.
      Using cmdSelect As SqlCommand = New SqlCommand( _
        strSQL, _
        scConnection, _
        stTransaction)

        cmdSelect.Parameters.AddWithValue("@RecordID", guidRecordID)

        Using adTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
          ' Add data to the DataSet.
          Dim dsResults As New clsDsEXI_Quotes
          ' If more than one row shares the RecordID, all of them are loaded.
          adTable.Fill(dsResults, "EXI_Quotes")

          ' Return data.
          Return dsResults
        End Using
      End Using

    Catch ex As ThreadAbortException
      ' Thread aborts pass through unwrapped here, as in the other methods.
      Throw

    Catch ex As Exception
      ' Make call failed. Call was not executed for some known reason.
      Throw New ApplicationException("clsDbEXI_Quotes.GetRecord: Error retrieving data from table ""EXI_Quotes"": " & ex.Message, ex)

    End Try

  End Function

#End Region

End Class
