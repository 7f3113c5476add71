Imports System.Data.SqlClient
Imports System.Runtime.Serialization
Partial Friend NotInheritable Class clsDbPRODUCT
#Region "Methods - Public"
    ''' <summary>
    ''' Fetch a filtered set of records from the database. Specify filter columns
    ''' in the arguments by <paramref name="aspParams">aspParams</paramref>. String values are matched with "LIKE".
    ''' </summary>
    ''' <param name="aspParams">Any parameters needed</param>
    ''' <returns>Returns PRODUCT data set.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsPRODUCT
        Try
            'Initialise local variables
            Dim dsPRODUCT As clsDsPRODUCT
            ' Fill loads into the typed table named "PRODUCT", and the select list names the same
            ' columns that table declares. A column added to the table must also be added to the
            ' SELECT text in each method here.
            Dim strSQL As String
            ' A SqlParameter can belong to only one command's parameter collection. Pass new
            ' parameter objects on each call, because one already added to another command makes
            ' AddRange throw. Two parameters with the same name also make the command fail, so
            ' give at most one value per column.
            Dim spParam As SqlClient.SqlParameter
            Dim lstValues As New List(Of String)
            'Build the SQL string from parsed in params
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"
            'Loop through provided parameters and construct where clause
            For Each spParam In aspParams
                'Check for likeness
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The column name comes from the parameter name with the '@' trimmed off. Each
                    ' name must therefore be "@" plus a PRODUCT column; for example, "@ITEM_CODE"
                    ' filters [ITEM_CODE]. A name without the '@' would not match its placeholder
                    ' in the SQL text, so it is refused before any SQL is built.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A String value becomes a LIKE test, so the caller's % and _ wildcards take
                ' effect. Any other type becomes an equality test, and that includes DBNull.Value.
                ' Under the default ANSI_NULLS setting, "= NULL" matches no rows.
                If TypeOf (spParam.Value) Is String Then
                    lstValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'If there were values then add them
            If lstValues.Count > 0 Then
                ' Every condition must hold at once. For example, @ITEM_CODE = "AB%" and
                ' @BRANCH_ID = 3 give WHERE [ITEM_CODE] LIKE @ITEM_CODE AND [BRANCH_ID] =
                ' @BRANCH_ID. With no parameters, no WHERE is added and every row in the table is
                ' returned.
                strSQL &= " WHERE " & Join(lstValues.ToArray, " AND ")
            End If
            'Execute command...
            Using SQLCmmd As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters if required
                SQLCmmd.Parameters.AddRange(aspParams)
                'Execute command...
                Using SQLAdapter As New SqlDataAdapter(SQLCmmd)
                    'Initialise typed PRODUCT data set 
                    dsPRODUCT = New clsDsPRODUCT
                    'Fill the records from the database into the data set..
                    SQLAdapter.Fill(dsPRODUCT, "PRODUCT")
                End Using
            End Using
            'Return the data set...
            Return dsPRODUCT
        Catch ex As Threading.ThreadAbortException
            ' The abort is rethrown as is, so an aborting thread is not reported as a data error.
            ' Every other failure becomes an ApplicationException, with the original exception
            ' kept as InnerException.
            Throw
        Catch ex As Exception
            'Throw an exceptio with custom message
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Function
    ''' <summary>
    ''' Fetch a filtered set of records from the database. Specify filter and order by columns
    ''' in the arguments by <paramref name="aspParams">aspParams</paramref> and 
    ''' <paramref name="strOrderBy">strOrderBy</paramref>.
    ''' </summary>
    ''' <param name="strOrderBy">An order by clause for the returned data</param>
    ''' <param name="aspParams">Any parameters needed</param>
    ''' <returns>Returns PRODUCT data set.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsPRODUCT
        ' The filtering rules match GetDataSetLike: LIKE for string values, '=' for all others,
        ' and AND between conditions.
        Try
            'Initialise local variables
            Dim dsPRODUCT As clsDsPRODUCT
            ' strOrderBy is placed into the SQL text as given, so it must be a non-empty column
            ' list such as "[ITEM_CODE] DESC". An empty string leaves a bare ORDER BY and the
            ' query fails.
            Dim strSQL As String
            Dim spParam As SqlClient.SqlParameter
            Dim lstValues As New List(Of String)
            'Build the SQL string from parsed in params
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"
            'Loop through provided parameters and construct where clause
            For Each spParam In aspParams
                'Check for likeness
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    lstValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'If there were values then add them
            If lstValues.Count > 0 Then
                ' The ORDER BY is appended only after the optional WHERE clause, because SQL
                ' requires that order.
                strSQL &= " WHERE " & Join(lstValues.ToArray, " AND ")
            End If
            'Append the order by
            strSQL &= " ORDER BY " & strOrderBy
            'Execute command...
            Using SQLCmmd As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters if required
                SQLCmmd.Parameters.AddRange(aspParams)
                'Execute command...
                Using SQLAdapter As New SqlDataAdapter(SQLCmmd)
                    'Initialise typed PRODUCT data set 
                    dsPRODUCT = New clsDsPRODUCT
                    'Fill the records from the database into the data set..
                    SQLAdapter.Fill(dsPRODUCT, "PRODUCT")
                End Using
            End Using
            'Return the data set...
            Return dsPRODUCT
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Throw an exceptio with custom message
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Function
    ''' <summary>
    ''' Return all records from the PRODUCT table.
    ''' </summary>
    ''' <returns>Return PRODUCT data set.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsPRODUCT
        ' There is no filter here, so every PRODUCT row is loaded into memory.
        Try
            'Initialise query string
            Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"
            'Execute command...
            Using SQLCmmd As New SqlCommand(strSQL, scConnection, stTransaction)
                'Create new adapter for Command
                Using SQLAdapter As New SqlDataAdapter(SQLCmmd)
                    'Initialise typed PRODUCT data set 
                    Dim dsPRODUCT As New clsDsPRODUCT
                    'Fill the record from the database into the data set..
                    SQLAdapter.Fill(dsPRODUCT, "PRODUCT")
                    'Return the data set...
                    Return dsPRODUCT
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Throw an exceptio with custom message
            Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Function
    ''' <summary>
    ''' Fetch a filtered record from the database. Specify filter parameters 
    ''' in the arguments by <paramref name="aspParams">aspParams</paramref>.
    ''' </summary>
    ''' <param name="aspParams">Any parameters needed</param>
    ''' <returns>Returns filtered PRODUCT data set.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsPRODUCT
        Try
            'Initialise local variables
            Dim dsPRODUCT As clsDsPRODUCT
            Dim strSQL As String
            Dim spParam As SqlClient.SqlParameter
            Dim lstValues As New List(Of String)
            'Build the SQL string from parsed in params
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"
            'Loop through provided parameters and construct where clause
            For Each spParam In aspParams
                'Check for likeness
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Unlike GetRecordLike, strings are compared with '=' here as well. A % or _ in a
                ' value is matched literally, and "AB%" finds only an item whose code is exactly
                ' those three characters.
                lstValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'If there were values then add them
            If lstValues.Count > 0 Then
                strSQL &= " WHERE " & Join(lstValues.ToArray, " AND ")
            End If
            'Execute command...
            Using SQLCmmd As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters if required
                SQLCmmd.Parameters.AddRange(aspParams)
                'Execute command...
                Using SQLAdapter As New SqlDataAdapter(SQLCmmd)
                    'Initialise typed PRODUCT data set 
                    dsPRODUCT = New clsDsPRODUCT
                    'Fill the records from the database into the data set..
                    SQLAdapter.Fill(dsPRODUCT, "PRODUCT")
                End Using
            End Using
            'Return the data set...
            Return dsPRODUCT
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Throw an exceptio with custom message
            Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Function
    ''' <summary>
    ''' Fetch a filtered record from the database. Specify filter parameters 
    ''' in the arguments by <paramref name="aspParams">aspParams</paramref> using a "LIKE" statement for string values.
    ''' </summary>
    ''' <param name="aspParams">Any parameters needed</param>
    ''' <returns>Returns filtered PRODUCT data set.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsPRODUCT
        ' The filter is built as in GetDataSetLike, and a failure is reported under the GetRecord
        ' name.
        Try
            'Initialise local variables
            Dim dsPRODUCT As clsDsPRODUCT
            Dim strSQL As String
            Dim spParam As SqlClient.SqlParameter
            Dim lstValues As New List(Of String)
            'Build the SQL string from parsed in params
            strSQL = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [PRODUCT]"
            'Loop through provided parameters and construct where clause
            For Each spParam In aspParams
                'Check for likeness
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    lstValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'If there were values then add them
            If lstValues.Count > 0 Then
                strSQL &= " WHERE " & Join(lstValues.ToArray, " AND ")
            End If
            'Execute command...
            Using SQLCmmd As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters if required
                SQLCmmd.Parameters.AddRange(aspParams)
                'Execute command...
                Using SQLAdapter As New SqlDataAdapter(SQLCmmd)
                    'Initialise typed PRODUCT data set 
                    dsPRODUCT = New clsDsPRODUCT
                    'Fill the records from the database into the data set..
                    SQLAdapter.Fill(dsPRODUCT, "PRODUCT")
                End Using
            End Using
            'Return the data set...
            Return dsPRODUCT
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Throw an exceptio with custom message
            Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Function
    ''' <summary>
    ''' Deletes all records from the PRODUCT table.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Friend Overloads Shared Sub Delete()
        ' This overload opens its own connection from g_strConnectionString, which must be set
        ' before the call. The delete runs outside any caller's transaction and commits on its
        ' own, so it cannot be rolled back with other work.
        Try
            'Initialise query string
            Dim strSQL As String = "DELETE FROM [PRODUCT]"
            'Execute command...
            Using SQLConn As New SqlConnection(g_strConnectionString)
                SQLConn.Open()
                Using SQLCmmd As New SqlCommand(strSQL, SQLConn)
                    'Delete the records from the database
                    SQLCmmd.ExecuteNonQuery()
                End Using
                SQLConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Throw an exceptio with custom message
            Throw New ApplicationException("clsDbPRODUCT.Delete: Error deleting data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Sub
    ''' <summary>
    ''' This runs on the caller's connection, which must already be open, with no transaction
    ''' attached. If that connection has a pending transaction, SqlClient throws because the command
    ''' is not enlisted in it.
    ''' </summary>
    Friend Overloads Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection)
        Try
            'Initialise query string
            Dim strSQL As String = "DELETE FROM [PRODUCT]"
            'Execute command...
            Using SQLCmmd As New SqlCommand(strSQL, scConnection)
                'Delete the records from the database
                SQLCmmd.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Throw an exceptio with custom message
            Throw New ApplicationException("clsDbPRODUCT.Delete: Error deleting data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Sub
    ''' <summary>
    ''' The delete is enlisted in the caller's transaction, so it is undone if that transaction
    ''' rolls back.
    ''' </summary>
    Friend Overloads Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction)
        Try
            'Initialise query string
            Dim strSQL As String = "DELETE FROM [PRODUCT]"
            'Execute command...
            Using SQLCmmd As New SqlCommand(strSQL, scConnection, stTransaction)
                'Delete the records from the database
                SQLCmmd.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Throw an exceptio with custom message
            Throw New ApplicationException("clsDbPRODUCT.Delete: Error deleting data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Sub
    ''' <summary>
    ''' This returns an untyped table named "Product" holding only ID, ITEM_CODE, BARCODE and DESC,
    ''' for rows whose branch matches exactly. A branch with no products gives an empty table. It
    ''' uses its own connection, not any caller's transaction.
    ''' </summary>
    Friend Shared Function GetProductLookupList(ByVal intBranchID As Integer) As DataTable
        Try
            Dim strSQL As String = "SELECT [ID], [ITEM_CODE], [BARCODE], [DESC] FROM [PRODUCT] " &
                                   "WHERE [BRANCH_ID]=@BRANCH_ID"
            'Initialise command...
            Using SQLConn As New SqlConnection(g_strConnectionString)
                SQLConn.Open()
                Using SQLCmmd As New SqlCommand(strSQL, SQLConn)
                    SQLCmmd.Parameters.Add(New SqlClient.SqlParameter("@BRANCH_ID", intBranchID))
                    'execute the Insert Query...
                    Using SQLAdapter As New SqlDataAdapter(SQLCmmd)
                        GetProductLookupList = New DataTable("Product")
                        'Fill the record from the database into a temp data table
                        SQLAdapter.Fill(GetProductLookupList)
                    End Using
                End Using
                SQLConn.Close()
            End Using
        Catch ex As Exception
            ' Unlike the other methods, this one also wraps a thread abort, because there is no
            ' separate ThreadAbortException catch.
            Throw New ApplicationException("clsDbPRODUCT.GetProductLookupList: Error retrieving data from table """ & "PRODUCT" & """: " & ex.Message,
                                           ex)
        End Try
    End Function
    Friend Shared Function GetProductUnitPrice(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intProductID As Integer, ByVal intAccountID As Integer,
                                               ByVal intBranchID As Integer) As Decimal
        Dim strSQL As String
        ' The result starts at 0, which is what Nothing means for a Decimal.
        GetProductUnitPrice = Nothing
        Try
            ' The price is worked out by the database function. This method only passes the
            ' product, account and branch IDs, in that order, as the function's positional
            ' arguments.
            strSQL = "Select dbo.fn_ProductPriceForCust(@ProductID, @AccountID, @BranchID)"
            'Initialise command...
            Using SQLCmmd As New SqlCommand(strSQL, scConnection, stTransaction)
                SQLCmmd.Parameters.Add(New SqlClient.SqlParameter("@ProductID", intProductID))
                SQLCmmd.Parameters.Add(New SqlClient.SqlParameter("@AccountID", intAccountID))
                SQLCmmd.Parameters.Add(New SqlClient.SqlParameter("@BranchID", intBranchID))
                ' ExecuteScalar returns the single value from the one-row SELECT, and it is
                ' converted implicitly to Decimal. A NULL result arrives as DBNull, and converting
                ' that to Decimal throws; the catch below wraps the exception.
                GetProductUnitPrice = SQLCmmd.ExecuteScalar
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetProductUnitPrice: Error retrieving data from table """ & "Product" & """: " & ex.Message, ex)
        End Try

    End Function
#End Region
#Region "Classes - Friend"
    Partial Friend Class clsDtPRODUCT
        Inherits TypedTableBase(Of clsDrPRODUCT)
        'Private column provisions for index references
        Private m_dcRECNUM As DataColumn
        ''' <summary>
        ''' Initialise a New instance Of the <see cref="clsDtPRODUCT">clsDtPRODUCT</see> class.
        ''' </summary>
        Public Sub New()
            'Set the TableName
            Me.TableName = "PRODUCT"
            ' Column setup runs between BeginInit and EndInit, so the table finishes initialising
            ' only once the setup is complete.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub
        ''' <summary>
        ''' Initialize a New instance Of <see cref="clsDtPRODUCT">clsDtPRODUCT</see> class using another <see cref="DataTable">DataTable</see>.
        ''' </summary>
        ''' <param name="table">The <see cref="DataTable">DataTable</see> upon which to model This instance.</param>
        Friend Sub New(ByVal table As DataTable)
            ' The source table must belong to a DataSet, because table.DataSet is read below and a
            ' Nothing set raises a NullReferenceException.
            Me.TableName = table.TableName
            'Set locale and nameing propertys to match the provided table
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their names, so two CultureInfo objects for the same culture
            ' count as equal.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            'Copy the prefix from the provided table
            Me.Prefix = table.Prefix
            ' Only table-level settings are taken from the source. Its columns and rows are not
            ' copied.
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        ''' <summary>
        ''' Initialize a New instance Of <see cref="clsDtPRODUCT">clsDtPRODUCT</see> class using <see cref="SerializationInfo">SerializationInfo</see> and <see cref="StreamingContext">StreamingContext</see> to serialize objects.
        ''' </summary>
        ''' <param name="info">The <see cref="SerializationInfo">SerializationInfo</see> To populate with data.</param>
        ''' <param name="context">The destination(see <see cref="StreamingContext">StreamingContext</see>) for this serialization.</param>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' The base constructor restores the table from the serialized stream. InitClass is
            ' therefore not run here, and InitVars follows instead.
            MyBase.New(info, context)
            Me.InitVars()
        End Sub
        ''' <summary>
        ''' Each column property returns its stored field, which is Nothing until that field is
        ''' assigned. The CType is a cast to the field's own type and changes nothing.
        ''' </summary>
        Public ReadOnly Property RECNUMColumn() As DataColumn
            Get
                Return CType(m_dcRECNUM, DataColumn)
            End Get
        End Property
        Public ReadOnly Property COMPANY_IDColumn() As DataColumn
            Get
                Return CType(m_dcCOMPANY_ID, DataColumn)
            End Get
        End Property
        Public ReadOnly Property BRANCH_IDColumn() As DataColumn
            Get
                Return CType(m_dcBRANCH_ID, DataColumn)
            End Get
        End Property
        Public ReadOnly Property IDColumn() As DataColumn
            Get
                Return CType(m_dcID, DataColumn)
            End Get
        End Property
        Public ReadOnly Property PRODGRP_IDColumn() As DataColumn
            Get
                Return CType(m_dcPRODGRP_ID, DataColumn)
            End Get
        End Property
        Public ReadOnly Property MATRIXL_IDColumn() As DataColumn
            Get
                Return CType(m_dcMATRIXL_ID, DataColumn)
            End Get
        End Property
        Public ReadOnly Property ITEM_CODEColumn() As DataColumn
            Get
                Return CType(m_dcITEM_CODE, DataColumn)
            End Get
        End Property
        Public ReadOnly Property BARCODEColumn() As DataColumn
            Get
                Return CType(m_dcBARCODE, DataColumn)
            End Get
        End Property
        Public ReadOnly Property SUPPLIER_IDColumn() As DataColumn
            Get
                Return CType(m_dcSUPPLIER_ID, DataColumn)
            End Get
        End Property
        Public ReadOnly Property SUPERSEDING_IDColumn() As DataColumn
            Get
                Return CType(m_dcSUPERSEDING_ID, DataColumn)
            End Get
        End Property
        Public ReadOnly Property DESCColumn() As DataColumn
            Get
                Return CType(m_dcDESC, DataColumn)
            End Get
        End Property
        Public ReadOnly Property desc2Column() As DataColumn
            Get
                Return CType(m_dcdesc2, DataColumn)
            End Get
        End Property
        Public ReadOnly Property DATE_CREATEDColumn() As DataColumn
            Get
                Return CType(m_dcDATE_CREATED, DataColumn)
            End Get
        End Property
        Public ReadOnly Property TYPEColumn() As DataColumn
            Get
                Return CType(m_dcTYPE, DataColumn)
            End Get
        End Property
        Public ReadOnly Property ALTERNATE_COUNTColumn() As DataColumn
            Get
                Return CType(m_dcALTERNATE_COUNT, DataColumn)
            End Get
        End Property
        Public ReadOnly Property UNITSColumn() As DataColumn
            Get
                Return CType(m_dcUNITS, DataColumn)
            End Get
        End Property
        Public ReadOnly Property PURCH_PACK_QTYColumn() As DataColumn
            Get
                Return CType(m_dcPURCH_PACK_QTY, DataColumn)
            End Get
        End Property
        Public ReadOnly Property SELL_PACK_QTYColumn() As DataColumn
            Get
                Return CType(m_dcSELL_PACK_QTY, DataColumn)
            End Get
        End Property
        Public ReadOnly Property SELL_QTYColumn() As DataColumn
            Get
                Return CType(m_dcSELL_QTY, DataColumn)
            End Get
        End Property
        Public ReadOnly Property DEPOSIT_CHARGEColumn() As DataColumn
            Get
                Return CType(m_dcDEPOSIT_CHARGE, DataColumn)
            End Get
        End Property
        Public ReadOnly Property TRACK_SERIAL_NOColumn() As DataColumn
            Get
                Return CType(m_dcTRACK_SERIAL_NO, DataColumn)
            End Get
        End Property
        'Public events...
        'Raised for PRODUCTRowChanging Event
        Public Event PRODUCTRowChanging As PRODUCTRowChangeEventHandler
        'Raised for PRODUCTRowChanged Event
        Public Event PRODUCTRowChanged As PRODUCTRowChangeEventHandler
        'Raised for PRODUCTRowDeleting Event
        Public Event PRODUCTRowDeleting As PRODUCTRowChangeEventHandler
        'Raised for PRODUCTRowDeleted Event
        Public Event PRODUCTRowDeleted As PRODUCTRowChangeEventHandler
        'End of public events declaration...
    End Class
#End Region
End Class
