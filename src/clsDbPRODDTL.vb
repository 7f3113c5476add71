' Writes one new row into the PRODDTL table through three Insert overloads that share the same
' 43-column INSERT statement and the same parameter bindings. The first overload opens and closes
' its own connection from g_strConnectionString. The second runs on a connection the caller has
' already opened. The third also enlists the command in a caller-owned SqlTransaction, leaving
' commit or rollback to the caller. All three turn a missing sync value into NULL and rethrow
' every failure except a thread abort as an ApplicationException carrying the original. None
' returns a value, so success means only that no exception was thrown.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODDTL

#Region "Insert"
    'Insert : Inserts a record in PRODDTL Table
    '
    ' inputs :
    '           intRECNUM : RECNUM
    '           intCOMPANY_ID : COMPANY_ID
    '           intBRANCH_ID : BRANCH_ID
    '           intID : ID 
    '           intPRODUCT_ID : PRODUCT_ID
    '           strITEM_CODE : ITEM_CODE
    '           strLOCATION1 : LOCATION1
    '           strLOCATION2 : LOCATION2
    '           decRETAIL_PRICE : RETAIL_PRICE
    '           decAVERAGE_COST : AVERAGE_COST
    '           decLAST_COST : LAST_COST
    '           decCURRENT_COST : CURRENT_COST
    '           strDONT_REORDER : DONT_REORDER
    '           bytWEEKS_COVER : WEEKS_COVER
    '           intMAXIMUM : MAXIMUM
    '           intMINIMUM : MINIMUM
    '           dtLAST_PRICE_UPD : LAST_PRICE_UPD
    '           decQTY_ON_HAND : QTY_ON_HAND
    '           decQTY_IN_KITS : QTY_IN_KITS
    '           decQTY_ON_ORDER : QTY_ON_ORDER
    '           decQTY_RESERVED : QTY_RESERVED
    '           decQTY_PRE_SOLD : QTY_PRE_SOLD
    '           decQTY_ON_LAYBY : QTY_ON_LAYBY
    '           decQTY_DEL_DOCKET : QTY_DEL_DOCKET
    '           decQTY_STOCKTAKE : QTY_STOCKTAKE
    '           strSTAKE_COUNTED : STAKE_COUNTED
    '           decPRICE2 : PRICE2
    '           decPRICE3 : PRICE3
    '           decPRICE4 : PRICE4
    '           decCOST2 : COST2
    '           decCOST3 : COST3
    '           decSTOCKORDERCOST : STOCKORDERCOST
    '           decQTY_RETURNED : QTY_RETURNED
    '           decQTY_BACKORDER : QTY_BACKORDER
    '           decQTY_BO_PEND : QTY_BO_PEND
    '           strINACTIVE : INACTIVE
    '           dtDT_LASTUPDATED : DT_LASTUPDATED
    '           dtLAST_COST_UPD : LAST_COST_UPD
    '           decPRICE5 : PRICE5
    '           decPRICE6 : PRICE6
    '           decPRICE7 : PRICE7
    '           intSYNC_TOKEN : SYNC_TOKEN
    '           intSYNC_NEW_REC : SYNC_NEW_REC
    '
    ' returns :
    '   Success:    Void
    '   Failure:    Throws Exception
    Friend Shared Sub Insert(ByVal intRECNUM As Integer, _
     ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, _
     ByVal intID As Integer, ByVal intPRODUCT_ID As Integer, ByVal strITEM_CODE As String, _
     ByVal strLOCATION1 As String, ByVal strLOCATION2 As String, _
     ByVal decRETAIL_PRICE As Decimal, ByVal decAVERAGE_COST As Decimal, _
     ByVal decLAST_COST As Decimal, ByVal decCURRENT_COST As Decimal, _
     ByVal strDONT_REORDER As String, ByVal bytWEEKS_COVER As Byte, _
     ByVal intMAXIMUM As Integer, ByVal intMINIMUM As Integer, _
     ByVal dtLAST_PRICE_UPD As Date, ByVal decQTY_ON_HAND As Decimal, _
     ByVal decQTY_IN_KITS As Decimal, ByVal decQTY_ON_ORDER As Decimal, _
     ByVal decQTY_RESERVED As Decimal, ByVal decQTY_PRE_SOLD As Decimal, _
     ByVal decQTY_ON_LAYBY As Decimal, ByVal decQTY_DEL_DOCKET As Decimal, _
     ByVal decQTY_STOCKTAKE As Decimal, ByVal strSTAKE_COUNTED As String, _
     ByVal decPRICE2 As Decimal, ByVal decPRICE3 As Decimal, _
     ByVal decPRICE4 As Decimal, ByVal decCOST2 As Decimal, _
     ByVal decCOST3 As Decimal, ByVal decSTOCKORDERCOST As Decimal, _
     ByVal decQTY_RETURNED As Decimal, ByVal decQTY_BACKORDER As Decimal, _
     ByVal decQTY_BO_PEND As Decimal, ByVal strINACTIVE As String, _
     ByVal dtDT_LASTUPDATED As Date, ByVal dtLAST_COST_UPD As Date, _
     ByVal decPRICE5 As Decimal, ByVal decPRICE6 As Decimal, _
     ByVal decPRICE7 As Decimal, ByVal intSYNC_TOKEN As Nullable(Of Integer), _
     ByVal intSYNC_NEW_REC As Nullable(Of Integer))

        ' The Try covers building the statement, opening the connection and executing it. A
        ' failure at any of those steps, including a bad connection string or an unreachable
        ' server, therefore comes out as the wrapped ApplicationException below.
        Try
            ' The column list and the VALUES list must stay in the same order and length, 43
            ' entries each. Every @name here must also be added to sqlCommand.Parameters, or SQL
            ' Server rejects the statement for a parameter that was not supplied. Values are never
            ' concatenated into the text, so quotes inside item codes or locations need no
            ' escaping.
            Dim strSQL As String = "INSERT INTO [PRODDTL] ([RECNUM], " & _
             "[COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], " & _
             "[ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], " & _
             "[AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
             "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], " & _
             "[LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
             "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
             "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
             "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], " & _
             "[STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], " & _
             "[QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], " & _
             "[LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], " & _
             "[SYNC_TOKEN], [SYNC_NEW_REC]) VALUES " & _
             "(@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @PRODUCT_ID, " & _
             "@ITEM_CODE, @LOCATION1, @LOCATION2, @RETAIL_PRICE, " & _
             "@AVERAGE_COST, @LAST_COST, @CURRENT_COST, " & _
             "@DONT_REORDER, @WEEKS_COVER, @MAXIMUM, @MINIMUM, " & _
             "@LAST_PRICE_UPD, @QTY_ON_HAND, @QTY_IN_KITS, " & _
             "@QTY_ON_ORDER, @QTY_RESERVED, @QTY_PRE_SOLD, " & _
             "@QTY_ON_LAYBY, @QTY_DEL_DOCKET, @QTY_STOCKTAKE, " & _
             "@STAKE_COUNTED, @PRICE2, @PRICE3, @PRICE4, @COST2, @COST3, " & _
             "@STOCKORDERCOST, @QTY_RETURNED, @QTY_BACKORDER, " & _
             "@QTY_BO_PEND, @INACTIVE, @DT_LASTUPDATED, " & _
             "@LAST_COST_UPD, @PRICE5, @PRICE6, @PRICE7, " & _
             "@SYNC_TOKEN, @SYNC_NEW_REC)"
            ' This overload owns the connection. The Using disposes it even when ExecuteNonQuery
            ' throws and the explicit Close below is skipped, so no connection is left open after
            ' a failure.
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                'open connection
                sqlConnection.Open()
                ' No transaction is attached, so the single INSERT commits on its own as soon as
                ' ExecuteNonQuery returns.
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Parameters bind by name, not by position, so the order of these Add calls
                    ' need not follow the column list; each name only has to match its placeholder
                    ' exactly. The SqlDbType given for each one fixes how the .NET value is sent
                    ' instead of leaving it to be inferred.
                    sqlCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    sqlCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    sqlCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    sqlCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                    sqlCommand.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                    ' Char parameters are added with no size, so the length sent is taken from
                    ' each string value. The string arguments are assigned as they are, with no
                    ' DBNull check. A string argument of Nothing leaves the parameter without a
                    ' value, SQL Server then refuses the INSERT, and the caller gets an
                    ' ApplicationException instead of a NULL column.
                    sqlCommand.Parameters.Add("@ITEM_CODE", SqlDbType.Char).Value = strITEM_CODE
                    sqlCommand.Parameters.Add("@LOCATION1", SqlDbType.Char).Value = strLOCATION1
                    sqlCommand.Parameters.Add("@LOCATION2", SqlDbType.Char).Value = strLOCATION2
                    ' Decimal parameters carry no explicit precision or scale, so both are taken
                    ' from each value as it is passed.
                    sqlCommand.Parameters.Add("@RETAIL_PRICE", SqlDbType.Decimal).Value = decRETAIL_PRICE
                    sqlCommand.Parameters.Add("@AVERAGE_COST", SqlDbType.Decimal).Value = decAVERAGE_COST
                    sqlCommand.Parameters.Add("@LAST_COST", SqlDbType.Decimal).Value = decLAST_COST
                    sqlCommand.Parameters.Add("@CURRENT_COST", SqlDbType.Decimal).Value = decCURRENT_COST
                    sqlCommand.Parameters.Add("@DONT_REORDER", SqlDbType.Char).Value = strDONT_REORDER
                    ' Byte maps onto TinyInt, which has the same 0 to 255 range, so any
                    ' WEEKS_COVER value the caller can pass fits the parameter.
                    sqlCommand.Parameters.Add("@WEEKS_COVER", SqlDbType.TinyInt).Value = bytWEEKS_COVER
                    ' MAXIMUM and MINIMUM are stored exactly as given; nothing here checks that
                    ' MINIMUM is not above MAXIMUM or that either is non-negative.
                    sqlCommand.Parameters.Add("@MAXIMUM", SqlDbType.Int).Value = intMAXIMUM
                    sqlCommand.Parameters.Add("@MINIMUM", SqlDbType.Int).Value = intMINIMUM
                    ' The SQL DateTime type cannot hold dates as early as .NET Date can. A Date
                    ' argument left at its default, Date.MinValue, falls outside that range, so
                    ' the value is rejected before any row is written and the caller gets an
                    ' ApplicationException. The same holds for DT_LASTUPDATED and LAST_COST_UPD.
                    sqlCommand.Parameters.Add("@LAST_PRICE_UPD", SqlDbType.DateTime).Value = dtLAST_PRICE_UPD
                    sqlCommand.Parameters.Add("@QTY_ON_HAND", SqlDbType.Decimal).Value = decQTY_ON_HAND
                    sqlCommand.Parameters.Add("@QTY_IN_KITS", SqlDbType.Decimal).Value = decQTY_IN_KITS
                    sqlCommand.Parameters.Add("@QTY_ON_ORDER", SqlDbType.Decimal).Value = decQTY_ON_ORDER
                    sqlCommand.Parameters.Add("@QTY_RESERVED", SqlDbType.Decimal).Value = decQTY_RESERVED
                    sqlCommand.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                    sqlCommand.Parameters.Add("@QTY_ON_LAYBY", SqlDbType.Decimal).Value = decQTY_ON_LAYBY
                    sqlCommand.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                    sqlCommand.Parameters.Add("@QTY_STOCKTAKE", SqlDbType.Decimal).Value = decQTY_STOCKTAKE
                    sqlCommand.Parameters.Add("@STAKE_COUNTED", SqlDbType.Char).Value = strSTAKE_COUNTED
                    sqlCommand.Parameters.Add("@PRICE2", SqlDbType.Decimal).Value = decPRICE2
                    sqlCommand.Parameters.Add("@PRICE3", SqlDbType.Decimal).Value = decPRICE3
                    sqlCommand.Parameters.Add("@PRICE4", SqlDbType.Decimal).Value = decPRICE4
                    sqlCommand.Parameters.Add("@COST2", SqlDbType.Decimal).Value = decCOST2
                    sqlCommand.Parameters.Add("@COST3", SqlDbType.Decimal).Value = decCOST3
                    sqlCommand.Parameters.Add("@STOCKORDERCOST", SqlDbType.Decimal).Value = decSTOCKORDERCOST
                    sqlCommand.Parameters.Add("@QTY_RETURNED", SqlDbType.Decimal).Value = decQTY_RETURNED
                    sqlCommand.Parameters.Add("@QTY_BACKORDER", SqlDbType.Decimal).Value = decQTY_BACKORDER
                    sqlCommand.Parameters.Add("@QTY_BO_PEND", SqlDbType.Decimal).Value = decQTY_BO_PEND
                    ' As with the other Char fields, INACTIVE is sent exactly as given; nothing
                    ' here checks its content or its length.
                    sqlCommand.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE
                    ' DT_LASTUPDATED comes from the argument and is not stamped here, so the
                    ' caller must supply the time it wants recorded.
                    sqlCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                    sqlCommand.Parameters.Add("@LAST_COST_UPD", SqlDbType.DateTime).Value = dtLAST_COST_UPD
                    sqlCommand.Parameters.Add("@PRICE5", SqlDbType.Decimal).Value = decPRICE5
                    sqlCommand.Parameters.Add("@PRICE6", SqlDbType.Decimal).Value = decPRICE6
                    sqlCommand.Parameters.Add("@PRICE7", SqlDbType.Decimal).Value = decPRICE7
                    ' Only the two sync arguments may be absent. Nothing is sent as DBNull.Value,
                    ' so the column is stored as NULL, while a present value is unwrapped with
                    ' CInt. For example, an empty intSYNC_TOKEN stores NULL, and a value of 7
                    ' stores 7.
                    If intSYNC_TOKEN Is Nothing Then
                        sqlCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                    Else : sqlCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = CInt(intSYNC_TOKEN)
                    End If
                    ' SYNC_NEW_REC is checked on its own, so either sync column can be NULL while
                    ' the other holds a number.
                    If intSYNC_NEW_REC Is Nothing Then
                        sqlCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                    Else : sqlCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = CInt(intSYNC_NEW_REC)
                    End If
                    ' The affected-row count that ExecuteNonQuery returns is discarded. Any
                    ' server-side error, such as a constraint violation, is raised here as a
                    ' SqlException and then wrapped by the handler below.
                    sqlCommand.ExecuteNonQuery()
                End Using
                'close connection
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged with Throw, which keeps its type and stack, so
            ' code watching for an abort still sees ThreadAbortException and not an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure becomes an ApplicationException whose message names the method
            ' and table, followed by the original message. The original is kept as InnerException,
            ' so a caller that needs the SQL error number must look there.
            Throw New ApplicationException( _
             "clsDbPRODDTL.Insert: Error inserting record to table ""PRODDTL"": " & ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Performs the same INSERT on a connection the caller owns. The connection must already be
    ''' open, and this overload neither opens, closes nor disposes it, so several inserts can share
    ''' one connection. If that connection has a pending local transaction, ADO.NET refuses a
    ''' command that has no transaction set, so the overload taking a SqlTransaction must be used
    ''' instead.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
     ByVal intRECNUM As Integer, _
     ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, _
     ByVal intID As Integer, ByVal intPRODUCT_ID As Integer, ByVal strITEM_CODE As String, _
     ByVal strLOCATION1 As String, ByVal strLOCATION2 As String, _
     ByVal decRETAIL_PRICE As Decimal, ByVal decAVERAGE_COST As Decimal, _
     ByVal decLAST_COST As Decimal, ByVal decCURRENT_COST As Decimal, _
     ByVal strDONT_REORDER As String, ByVal bytWEEKS_COVER As Byte, _
     ByVal intMAXIMUM As Integer, ByVal intMINIMUM As Integer, _
     ByVal dtLAST_PRICE_UPD As Date, ByVal decQTY_ON_HAND As Decimal, _
     ByVal decQTY_IN_KITS As Decimal, ByVal decQTY_ON_ORDER As Decimal, _
     ByVal decQTY_RESERVED As Decimal, ByVal decQTY_PRE_SOLD As Decimal, _
     ByVal decQTY_ON_LAYBY As Decimal, ByVal decQTY_DEL_DOCKET As Decimal, _
     ByVal decQTY_STOCKTAKE As Decimal, ByVal strSTAKE_COUNTED As String, _
     ByVal decPRICE2 As Decimal, ByVal decPRICE3 As Decimal, _
     ByVal decPRICE4 As Decimal, ByVal decCOST2 As Decimal, _
     ByVal decCOST3 As Decimal, ByVal decSTOCKORDERCOST As Decimal, _
     ByVal decQTY_RETURNED As Decimal, ByVal decQTY_BACKORDER As Decimal, _
     ByVal decQTY_BO_PEND As Decimal, ByVal strINACTIVE As String, _
     ByVal dtDT_LASTUPDATED As Date, ByVal dtLAST_COST_UPD As Date, _
     ByVal decPRICE5 As Decimal, ByVal decPRICE6 As Decimal, _
     ByVal decPRICE7 As Decimal, _
     ByVal intSYNC_TOKEN As Nullable(Of Integer), _
     ByVal intSYNC_NEW_REC As Nullable(Of Integer))

        ' A closed connection, or a scConnection of Nothing, fails at ExecuteNonQuery inside this
        ' Try, so that also reaches the caller as the wrapped ApplicationException.
        Try

            ' This text must stay identical to the statement in the other two overloads. A column
            ' added to one copy and not the others makes the overloads write different rows.
            Dim strSQL As String = "INSERT INTO [PRODDTL] ([RECNUM], " & _
             "[COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], " & _
             "[ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], " & _
             "[AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
             "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], " & _
             "[LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
             "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
             "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
             "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], " & _
             "[STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], " & _
             "[QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], " & _
             "[LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], " & _
             "[SYNC_TOKEN], [SYNC_NEW_REC]) VALUES " & _
             "(@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @PRODUCT_ID, " & _
             "@ITEM_CODE, @LOCATION1, @LOCATION2, @RETAIL_PRICE, " & _
             "@AVERAGE_COST, @LAST_COST, @CURRENT_COST, " & _
             "@DONT_REORDER, @WEEKS_COVER, @MAXIMUM, @MINIMUM, " & _
             "@LAST_PRICE_UPD, @QTY_ON_HAND, @QTY_IN_KITS, " & _
             "@QTY_ON_ORDER, @QTY_RESERVED, @QTY_PRE_SOLD, " & _
             "@QTY_ON_LAYBY, @QTY_DEL_DOCKET, @QTY_STOCKTAKE, " & _
             "@STAKE_COUNTED, @PRICE2, @PRICE3, @PRICE4, @COST2, @COST3, " & _
             "@STOCKORDERCOST, @QTY_RETURNED, @QTY_BACKORDER, " & _
             "@QTY_BO_PEND, @INACTIVE, @DT_LASTUPDATED, " & _
             "@LAST_COST_UPD, @PRICE5, @PRICE6, @PRICE7, " & _
             "@SYNC_TOKEN, @SYNC_NEW_REC)"
            ' Only the command is disposed here; the connection stays open for the caller
            ' afterwards, whether the insert succeeds or fails.
            Using sqlCommand As New SqlCommand(strSQL, scConnection)
                ' Names, types and null handling repeat the first overload's bindings exactly, so
                ' a change to one binding has to be made in all three places.
                sqlCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                sqlCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                sqlCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                sqlCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                sqlCommand.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                sqlCommand.Parameters.Add("@ITEM_CODE", SqlDbType.Char).Value = strITEM_CODE
                sqlCommand.Parameters.Add("@LOCATION1", SqlDbType.Char).Value = strLOCATION1
                sqlCommand.Parameters.Add("@LOCATION2", SqlDbType.Char).Value = strLOCATION2
                sqlCommand.Parameters.Add("@RETAIL_PRICE", SqlDbType.Decimal).Value = decRETAIL_PRICE
                sqlCommand.Parameters.Add("@AVERAGE_COST", SqlDbType.Decimal).Value = decAVERAGE_COST
                sqlCommand.Parameters.Add("@LAST_COST", SqlDbType.Decimal).Value = decLAST_COST
                sqlCommand.Parameters.Add("@CURRENT_COST", SqlDbType.Decimal).Value = decCURRENT_COST
                sqlCommand.Parameters.Add("@DONT_REORDER", SqlDbType.Char).Value = strDONT_REORDER
                sqlCommand.Parameters.Add("@WEEKS_COVER", SqlDbType.TinyInt).Value = bytWEEKS_COVER
                sqlCommand.Parameters.Add("@MAXIMUM", SqlDbType.Int).Value = intMAXIMUM
                sqlCommand.Parameters.Add("@MINIMUM", SqlDbType.Int).Value = intMINIMUM
                sqlCommand.Parameters.Add("@LAST_PRICE_UPD", SqlDbType.DateTime).Value = dtLAST_PRICE_UPD
                sqlCommand.Parameters.Add("@QTY_ON_HAND", SqlDbType.Decimal).Value = decQTY_ON_HAND
                sqlCommand.Parameters.Add("@QTY_IN_KITS", SqlDbType.Decimal).Value = decQTY_IN_KITS
                sqlCommand.Parameters.Add("@QTY_ON_ORDER", SqlDbType.Decimal).Value = decQTY_ON_ORDER
                sqlCommand.Parameters.Add("@QTY_RESERVED", SqlDbType.Decimal).Value = decQTY_RESERVED
                sqlCommand.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                sqlCommand.Parameters.Add("@QTY_ON_LAYBY", SqlDbType.Decimal).Value = decQTY_ON_LAYBY
                sqlCommand.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                sqlCommand.Parameters.Add("@QTY_STOCKTAKE", SqlDbType.Decimal).Value = decQTY_STOCKTAKE
                sqlCommand.Parameters.Add("@STAKE_COUNTED", SqlDbType.Char).Value = strSTAKE_COUNTED
                sqlCommand.Parameters.Add("@PRICE2", SqlDbType.Decimal).Value = decPRICE2
                sqlCommand.Parameters.Add("@PRICE3", SqlDbType.Decimal).Value = decPRICE3
                sqlCommand.Parameters.Add("@PRICE4", SqlDbType.Decimal).Value = decPRICE4
                sqlCommand.Parameters.Add("@COST2", SqlDbType.Decimal).Value = decCOST2
                sqlCommand.Parameters.Add("@COST3", SqlDbType.Decimal).Value = decCOST3
                sqlCommand.Parameters.Add("@STOCKORDERCOST", SqlDbType.Decimal).Value = decSTOCKORDERCOST
                sqlCommand.Parameters.Add("@QTY_RETURNED", SqlDbType.Decimal).Value = decQTY_RETURNED
                sqlCommand.Parameters.Add("@QTY_BACKORDER", SqlDbType.Decimal).Value = decQTY_BACKORDER
                sqlCommand.Parameters.Add("@QTY_BO_PEND", SqlDbType.Decimal).Value = decQTY_BO_PEND
                sqlCommand.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE
                sqlCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                sqlCommand.Parameters.Add("@LAST_COST_UPD", SqlDbType.DateTime).Value = dtLAST_COST_UPD
                sqlCommand.Parameters.Add("@PRICE5", SqlDbType.Decimal).Value = decPRICE5
                sqlCommand.Parameters.Add("@PRICE6", SqlDbType.Decimal).Value = decPRICE6
                sqlCommand.Parameters.Add("@PRICE7", SqlDbType.Decimal).Value = decPRICE7
                ' As in the first overload, a missing SYNC_TOKEN is stored as NULL, not as zero.
                If intSYNC_TOKEN Is Nothing Then
                    sqlCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else : sqlCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = CInt(intSYNC_TOKEN)
                End If
                If intSYNC_NEW_REC Is Nothing Then
                    sqlCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else : sqlCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = CInt(intSYNC_NEW_REC)
                End If
                ' With no SqlTransaction attached, this row is not covered by any transaction the
                ' caller starts later on the same connection. The returned row count is ignored.
                sqlCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort passes through unchanged, exactly as in the first overload.
            Throw
        Catch ex As Exception
            ' The message prefix is the same as in the other overloads, so the text alone does not
            ' show which overload failed; only the stack trace does.
            Throw New ApplicationException( _
             "clsDbPRODDTL.Insert: Error inserting record to table ""PRODDTL"": " & ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Performs the same INSERT inside a transaction the caller started. stTransaction must belong
    ''' to scConnection, and the connection must be open. This overload never commits, rolls back or
    ''' closes anything, so the row becomes permanent only when the caller commits, and a later
    ''' rollback removes it. This method issues no rollback when it fails; after catching the
    ''' ApplicationException, the caller decides what happens to the transaction.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal intRECNUM As Integer, _
     ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, _
     ByVal intID As Integer, ByVal intPRODUCT_ID As Integer, ByVal strITEM_CODE As String, _
     ByVal strLOCATION1 As String, ByVal strLOCATION2 As String, _
     ByVal decRETAIL_PRICE As Decimal, ByVal decAVERAGE_COST As Decimal, _
     ByVal decLAST_COST As Decimal, ByVal decCURRENT_COST As Decimal, _
     ByVal strDONT_REORDER As String, ByVal bytWEEKS_COVER As Byte, _
     ByVal intMAXIMUM As Integer, ByVal intMINIMUM As Integer, _
     ByVal dtLAST_PRICE_UPD As Date, ByVal decQTY_ON_HAND As Decimal, _
     ByVal decQTY_IN_KITS As Decimal, ByVal decQTY_ON_ORDER As Decimal, _
     ByVal decQTY_RESERVED As Decimal, ByVal decQTY_PRE_SOLD As Decimal, _
     ByVal decQTY_ON_LAYBY As Decimal, ByVal decQTY_DEL_DOCKET As Decimal, _
     ByVal decQTY_STOCKTAKE As Decimal, ByVal strSTAKE_COUNTED As String, _
     ByVal decPRICE2 As Decimal, ByVal decPRICE3 As Decimal, _
     ByVal decPRICE4 As Decimal, ByVal decCOST2 As Decimal, _
     ByVal decCOST3 As Decimal, ByVal decSTOCKORDERCOST As Decimal, _
     ByVal decQTY_RETURNED As Decimal, ByVal decQTY_BACKORDER As Decimal, _
     ByVal decQTY_BO_PEND As Decimal, ByVal strINACTIVE As String, _
     ByVal dtDT_LASTUPDATED As Date, ByVal dtLAST_COST_UPD As Date, _
     ByVal decPRICE5 As Decimal, ByVal decPRICE6 As Decimal, _
     ByVal decPRICE7 As Decimal, _
     ByVal intSYNC_TOKEN As Nullable(Of Integer), _
     ByVal intSYNC_NEW_REC As Nullable(Of Integer))

        ' A transaction that belongs to another connection, or one that has already been committed
        ' or rolled back, makes ExecuteNonQuery throw InvalidOperationException, which is wrapped
        ' like any other error.
        Try

            ' This is a third copy of the 43-column statement, and its columns and placeholders
            ' must stay aligned with the other two.
            Dim strSQL As String = "INSERT INTO [PRODDTL] ([RECNUM], " & _
             "[COMPANY_ID], [BRANCH_ID], [ID], [PRODUCT_ID], " & _
             "[ITEM_CODE], [LOCATION1], [LOCATION2], [RETAIL_PRICE], " & _
             "[AVERAGE_COST], [LAST_COST], [CURRENT_COST], " & _
             "[DONT_REORDER], [WEEKS_COVER], [MAXIMUM], [MINIMUM], " & _
             "[LAST_PRICE_UPD], [QTY_ON_HAND], [QTY_IN_KITS], " & _
             "[QTY_ON_ORDER], [QTY_RESERVED], [QTY_PRE_SOLD], " & _
             "[QTY_ON_LAYBY], [QTY_DEL_DOCKET], [QTY_STOCKTAKE], " & _
             "[STAKE_COUNTED], [PRICE2], [PRICE3], [PRICE4], [COST2], [COST3], " & _
             "[STOCKORDERCOST], [QTY_RETURNED], [QTY_BACKORDER], " & _
             "[QTY_BO_PEND], [INACTIVE], [DT_LASTUPDATED], " & _
             "[LAST_COST_UPD], [PRICE5], [PRICE6], [PRICE7], " & _
             "[SYNC_TOKEN], [SYNC_NEW_REC]) VALUES " & _
             "(@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @PRODUCT_ID, " & _
             "@ITEM_CODE, @LOCATION1, @LOCATION2, @RETAIL_PRICE, " & _
             "@AVERAGE_COST, @LAST_COST, @CURRENT_COST, " & _
             "@DONT_REORDER, @WEEKS_COVER, @MAXIMUM, @MINIMUM, " & _
             "@LAST_PRICE_UPD, @QTY_ON_HAND, @QTY_IN_KITS, " & _
             "@QTY_ON_ORDER, @QTY_RESERVED, @QTY_PRE_SOLD, " & _
             "@QTY_ON_LAYBY, @QTY_DEL_DOCKET, @QTY_STOCKTAKE, " & _
             "@STAKE_COUNTED, @PRICE2, @PRICE3, @PRICE4, @COST2, @COST3, " & _
             "@STOCKORDERCOST, @QTY_RETURNED, @QTY_BACKORDER, " & _
             "@QTY_BO_PEND, @INACTIVE, @DT_LASTUPDATED, " & _
             "@LAST_COST_UPD, @PRICE5, @PRICE6, @PRICE7, " & _
             "@SYNC_TOKEN, @SYNC_NEW_REC)"
            ' Passing stTransaction to the constructor sets the command's Transaction. ADO.NET
            ' requires this when the connection has a pending local transaction and refuses the
            ' command without it.
            Using sqlCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' From here the bindings match the other overloads. The transaction changes when
                ' the row becomes permanent, not which values are written.
                sqlCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                sqlCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                sqlCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                sqlCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                sqlCommand.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                sqlCommand.Parameters.Add("@ITEM_CODE", SqlDbType.Char).Value = strITEM_CODE
                sqlCommand.Parameters.Add("@LOCATION1", SqlDbType.Char).Value = strLOCATION1
                sqlCommand.Parameters.Add("@LOCATION2", SqlDbType.Char).Value = strLOCATION2
                sqlCommand.Parameters.Add("@RETAIL_PRICE", SqlDbType.Decimal).Value = decRETAIL_PRICE
                sqlCommand.Parameters.Add("@AVERAGE_COST", SqlDbType.Decimal).Value = decAVERAGE_COST
                sqlCommand.Parameters.Add("@LAST_COST", SqlDbType.Decimal).Value = decLAST_COST
                sqlCommand.Parameters.Add("@CURRENT_COST", SqlDbType.Decimal).Value = decCURRENT_COST
                sqlCommand.Parameters.Add("@DONT_REORDER", SqlDbType.Char).Value = strDONT_REORDER
                sqlCommand.Parameters.Add("@WEEKS_COVER", SqlDbType.TinyInt).Value = bytWEEKS_COVER
                sqlCommand.Parameters.Add("@MAXIMUM", SqlDbType.Int).Value = intMAXIMUM
                sqlCommand.Parameters.Add("@MINIMUM", SqlDbType.Int).Value = intMINIMUM
                sqlCommand.Parameters.Add("@LAST_PRICE_UPD", SqlDbType.DateTime).Value = dtLAST_PRICE_UPD
                sqlCommand.Parameters.Add("@QTY_ON_HAND", SqlDbType.Decimal).Value = decQTY_ON_HAND
                sqlCommand.Parameters.Add("@QTY_IN_KITS", SqlDbType.Decimal).Value = decQTY_IN_KITS
                sqlCommand.Parameters.Add("@QTY_ON_ORDER", SqlDbType.Decimal).Value = decQTY_ON_ORDER
                sqlCommand.Parameters.Add("@QTY_RESERVED", SqlDbType.Decimal).Value = decQTY_RESERVED
                sqlCommand.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                sqlCommand.Parameters.Add("@QTY_ON_LAYBY", SqlDbType.Decimal).Value = decQTY_ON_LAYBY
                sqlCommand.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                sqlCommand.Parameters.Add("@QTY_STOCKTAKE", SqlDbType.Decimal).Value = decQTY_STOCKTAKE
                sqlCommand.Parameters.Add("@STAKE_COUNTED", SqlDbType.Char).Value = strSTAKE_COUNTED
                sqlCommand.Parameters.Add("@PRICE2", SqlDbType.Decimal).Value = decPRICE2
                sqlCommand.Parameters.Add("@PRICE3", SqlDbType.Decimal).Value = decPRICE3
                sqlCommand.Parameters.Add("@PRICE4", SqlDbType.Decimal).Value = decPRICE4
                sqlCommand.Parameters.Add("@COST2", SqlDbType.Decimal).Value = decCOST2
                sqlCommand.Parameters.Add("@COST3", SqlDbType.Decimal).Value = decCOST3
                sqlCommand.Parameters.Add("@STOCKORDERCOST", SqlDbType.Decimal).Value = decSTOCKORDERCOST
                sqlCommand.Parameters.Add("@QTY_RETURNED", SqlDbType.Decimal).Value = decQTY_RETURNED
                sqlCommand.Parameters.Add("@QTY_BACKORDER", SqlDbType.Decimal).Value = decQTY_BACKORDER
                sqlCommand.Parameters.Add("@QTY_BO_PEND", SqlDbType.Decimal).Value = decQTY_BO_PEND
                sqlCommand.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE
                sqlCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                sqlCommand.Parameters.Add("@LAST_COST_UPD", SqlDbType.DateTime).Value = dtLAST_COST_UPD
                sqlCommand.Parameters.Add("@PRICE5", SqlDbType.Decimal).Value = decPRICE5
                sqlCommand.Parameters.Add("@PRICE6", SqlDbType.Decimal).Value = decPRICE6
                sqlCommand.Parameters.Add("@PRICE7", SqlDbType.Decimal).Value = decPRICE7
                ' Missing sync values become NULL here as well, each checked separately.
                If intSYNC_TOKEN Is Nothing Then
                    sqlCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else : sqlCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = CInt(intSYNC_TOKEN)
                End If
                If intSYNC_NEW_REC Is Nothing Then
                    sqlCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else : sqlCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = CInt(intSYNC_NEW_REC)
                End If
                ' Once this returns, the new row is visible to later commands run in the same
                ' transaction. It is not permanent until the caller commits stTransaction.
                sqlCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort passes through unchanged, and the transaction is left untouched for
            ' the caller to roll back or dispose.
            Throw
        Catch ex As Exception
            ' The wrap is identical to the other overloads: the original exception stays as
            ' InnerException, and the transaction's state is not changed by this handler.
            Throw New ApplicationException( _
             "clsDbPRODDTL.Insert: Error inserting record to table ""PRODDTL"": " & ex.Message, ex)
        End Try

    End Sub
#End Region

End Class
