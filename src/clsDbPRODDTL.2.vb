' Updates rows of the PRODDTL table by RECNUM through four Update overloads. They differ on two
' axes: the caller passes either every column as a typed argument or only chosen columns as
' SqlParameter objects, and the method either opens its own connection from g_strConnectionString
' or runs on a connection the caller supplies. The typed overloads send a fixed statement that
' overwrites every column except RECNUM, and they send DBNull for the two nullable sync arguments
' when those are empty. The parameter overloads build the SET list from the parameter names
' themselves. Every overload rethrows a ThreadAbortException untouched and wraps any other failure
' in an ApplicationException that keeps the original as its inner exception.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODDTL

    ''' <summary>
    ''' Update a record in table 'PRODDTL', with parameters.
    ''' </summary>
    Friend Shared Sub Update( _
      ByVal intRECNUM As Int32, _
      ByVal intCOMPANY_ID As Int32, _
      ByVal intBRANCH_ID As Int32, _
      ByVal intID As Int32, _
      ByVal intPRODUCT_ID As Int32, _
      ByVal strITEM_CODE As String, _
      ByVal strLOCATION1 As String, _
      ByVal strLOCATION2 As String, _
      ByVal decRETAIL_PRICE As Decimal, _
      ByVal decAVERAGE_COST As Decimal, _
      ByVal decLAST_COST As Decimal, _
      ByVal decCURRENT_COST As Decimal, _
      ByVal strDONT_REORDER As String, _
      ByVal bytWEEKS_COVER As Byte, _
      ByVal intMAXIMUM As Int32, _
      ByVal intMINIMUM As Int32, _
      ByVal dtLAST_PRICE_UPD As Date, _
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
      ByVal dtDT_LASTUPDATED As Date, _
      ByVal dtLAST_COST_UPD As Date, _
      ByVal decPRICE5 As Decimal, _
      ByVal decPRICE6 As Decimal, _
      ByVal decPRICE7 As Decimal, _
      ByVal intSYNC_TOKEN As Int32?, _
      ByVal intSYNC_NEW_REC As Int32?)

        ' The statement assigns every column except RECNUM, so a caller changing one field must
        ' still pass the current values of all the others, or those columns are overwritten with
        ' whatever was passed.
        Dim strSQL As String
        'Update a record in the PRODDTL table.
        strSQL = "UPDATE [PRODDTL] SET " & _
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
                   "[SYNC_NEW_REC] = @SYNC_NEW_REC " & _
                   "WHERE [RECNUM] = @RECNUM"

        ' Everything from opening the connection to executing the command sits in this Try, so
        ' connection, parameter and server errors all reach the same wrapping handler below.
        Try
            ' A fresh connection is opened for each call and disposed by the Using even when the
            ' command throws, so no connection outlives the call.
            Using CN As New SqlConnection(g_strConnectionString)
                CN.Open()
                Using CM As New SqlCommand(strSQL, CN)
                    'Add parameters.
                    CM.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    ' Parameters are matched to the statement by name, so the order they are added
                    ' in does not matter, but each name must match a placeholder in the SQL text
                    ' exactly.
                    CM.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    CM.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    CM.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                    CM.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                    ' No size is given for Char parameters, so SqlClient takes it from the
                    ' string's length. A string argument of Nothing is not turned into DBNull the
                    ' way the sync values are, and SqlClient then treats that parameter as not
                    ' supplied, so the server rejects the statement.
                    CM.Parameters.Add("@ITEM_CODE", SqlDbType.Char).Value = strITEM_CODE
                    CM.Parameters.Add("@LOCATION1", SqlDbType.Char).Value = strLOCATION1
                    CM.Parameters.Add("@LOCATION2", SqlDbType.Char).Value = strLOCATION2
                    ' Precision and scale of Decimal parameters are inferred from each value, so
                    ' the column's own definition decides whether a value such as 12.3456 is
                    ' stored as given or rounded.
                    CM.Parameters.Add("@RETAIL_PRICE", SqlDbType.Decimal).Value = decRETAIL_PRICE
                    CM.Parameters.Add("@AVERAGE_COST", SqlDbType.Decimal).Value = decAVERAGE_COST
                    CM.Parameters.Add("@LAST_COST", SqlDbType.Decimal).Value = decLAST_COST
                    CM.Parameters.Add("@CURRENT_COST", SqlDbType.Decimal).Value = decCURRENT_COST
                    CM.Parameters.Add("@DONT_REORDER", SqlDbType.Char).Value = strDONT_REORDER
                    ' The Byte argument limits WEEKS_COVER to 0 through 255 before the value
                    ' reaches the server.
                    CM.Parameters.Add("@WEEKS_COVER", SqlDbType.TinyInt).Value = bytWEEKS_COVER
                    CM.Parameters.Add("@MAXIMUM", SqlDbType.Int).Value = intMAXIMUM
                    CM.Parameters.Add("@MINIMUM", SqlDbType.Int).Value = intMINIMUM
                    ' SqlDbType.DateTime accepts nothing earlier than 1 January 1753, so passing
                    ' an unset Date (year 1) fails with a SqlDateTime overflow, which surfaces as
                    ' the wrapped ApplicationException.
                    CM.Parameters.Add("@LAST_PRICE_UPD", SqlDbType.DateTime).Value = dtLAST_PRICE_UPD
                    CM.Parameters.Add("@QTY_ON_HAND", SqlDbType.Decimal).Value = decQTY_ON_HAND
                    CM.Parameters.Add("@QTY_IN_KITS", SqlDbType.Decimal).Value = decQTY_IN_KITS
                    CM.Parameters.Add("@QTY_ON_ORDER", SqlDbType.Decimal).Value = decQTY_ON_ORDER
                    CM.Parameters.Add("@QTY_RESERVED", SqlDbType.Decimal).Value = decQTY_RESERVED
                    CM.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                    CM.Parameters.Add("@QTY_ON_LAYBY", SqlDbType.Decimal).Value = decQTY_ON_LAYBY
                    CM.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                    CM.Parameters.Add("@QTY_STOCKTAKE", SqlDbType.Decimal).Value = decQTY_STOCKTAKE
                    CM.Parameters.Add("@STAKE_COUNTED", SqlDbType.Char).Value = strSTAKE_COUNTED
                    CM.Parameters.Add("@PRICE2", SqlDbType.Decimal).Value = decPRICE2
                    CM.Parameters.Add("@PRICE3", SqlDbType.Decimal).Value = decPRICE3
                    CM.Parameters.Add("@PRICE4", SqlDbType.Decimal).Value = decPRICE4
                    CM.Parameters.Add("@COST2", SqlDbType.Decimal).Value = decCOST2
                    CM.Parameters.Add("@COST3", SqlDbType.Decimal).Value = decCOST3
                    CM.Parameters.Add("@STOCKORDERCOST", SqlDbType.Decimal).Value = decSTOCKORDERCOST
                    CM.Parameters.Add("@QTY_RETURNED", SqlDbType.Decimal).Value = decQTY_RETURNED
                    CM.Parameters.Add("@QTY_BACKORDER", SqlDbType.Decimal).Value = decQTY_BACKORDER
                    CM.Parameters.Add("@QTY_BO_PEND", SqlDbType.Decimal).Value = decQTY_BO_PEND
                    CM.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE
                    CM.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                    CM.Parameters.Add("@LAST_COST_UPD", SqlDbType.DateTime).Value = dtLAST_COST_UPD
                    CM.Parameters.Add("@PRICE5", SqlDbType.Decimal).Value = decPRICE5
                    CM.Parameters.Add("@PRICE6", SqlDbType.Decimal).Value = decPRICE6
                    CM.Parameters.Add("@PRICE7", SqlDbType.Decimal).Value = decPRICE7
                    ' An empty Int32? becomes DBNull, which stores NULL; a value such as 42 is
                    ' unwrapped and sent as an Int.
                    If Not intSYNC_TOKEN Is Nothing Then
                        CM.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = CType(intSYNC_TOKEN, Int32)
                    Else
                        CM.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = System.DBNull.Value
                    End If
                    If Not intSYNC_NEW_REC Is Nothing Then
                        CM.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = CType(intSYNC_NEW_REC, Int32)
                    Else
                        CM.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = System.DBNull.Value
                    End If
                    ' The affected-row count is discarded, so a RECNUM that matches no row
                    ' finishes silently with nothing changed.
                    CM.ExecuteNonQuery()
                End Using
                CN.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrowing keeps a thread abort out of the general handler, so it is never disguised
            ' as an ApplicationException.
            Throw
        Catch ex As Exception
            ' For example, a server error "Timeout expired" reaches the caller as
            ' "clsDbPRODDTL.Update: Error updating record in table "PRODDTL": Timeout expired",
            ' with the server exception kept as InnerException.
            Throw New ApplicationException("clsDbPRODDTL.Update: Error updating record in table ""PRODDTL"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update a record in table 'PRODDTL', with parameters supplied.
    ''' </summary>
    Friend Shared Sub Update(ByVal ParamArray aspParams() As SqlParameter)
        Dim strSQL As String
        ' Collects one "[column] = @column" fragment per supplied parameter. These fragments
        ' become the SET list.
        Dim strParamNames As New List(Of String)
        'Update records from the PRODDTL table.
        Try
            ' Each parameter name doubles as the column name, so the names decide which columns
            ' are written. Any column not supplied keeps its stored value.
            For Each P As SqlParameter In aspParams
                If Not P.ParameterName.StartsWith("@") Then
                    ' This exception is raised inside the Try, so the general handler below
                    ' catches it and wraps it again, giving a message that carries the class
                    ' prefix followed by this text.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & P.ParameterName)
                Else
                    ' For example, "@QTY_ON_HAND" yields "[QTY_ON_HAND] = @QTY_ON_HAND". "@RECNUM"
                    ' is skipped because it only selects the row in the WHERE clause and is never
                    ' assigned. TrimStart strips every leading '@', not just one.
                    If P.ParameterName <> "@RECNUM" Then strParamNames.Add("[" & P.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & P.ParameterName)
                End If
            Next
            ' With no parameters the SET list is empty and the server rejects it as a syntax
            ' error, which surfaces as the wrapped ApplicationException.
            strSQL = "UPDATE [PRODDTL] SET " & String.Join(", ", strParamNames.ToArray) & " WHERE [RECNUM] = @RECNUM"

            ' Like the typed overload, this opens and disposes its own connection per call.
            Using CN As New SqlConnection(g_strConnectionString)
                CN.Open()
                ' AddRange attaches the caller's SqlParameter objects to this command's
                ' collection. SqlClient refuses a parameter that already belongs to another
                ' collection, so passing the same objects to a second call fails.
                Using CM As New SqlCommand(strSQL, CN)
                    'Add parameters.
                    CM.Parameters.AddRange(aspParams)
                    ' @RECNUM must be among the supplied parameters, otherwise the WHERE clause
                    ' refers to an undeclared variable and the server rejects the statement. As in
                    ' the typed overload, matching no row is not an error.
                    CM.ExecuteNonQuery()
                End Using
                CN.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped, as in the other overloads.
            Throw
        Catch ex As Exception
            ' Validation failures from the loop above also end up here, so callers see a single
            ' exception type for every failure.
            Throw New ApplicationException("clsDbPRODDTL.Update: Error updating record in table ""PRODDTL"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update a record in table 'PRODDTL', with parameters.
    ''' </summary>
    Friend Shared Sub Update( _
      ByVal scConnection As SqlConnection, _
      ByVal intRECNUM As Int32, _
      ByVal intCOMPANY_ID As Int32, _
      ByVal intBRANCH_ID As Int32, _
      ByVal intID As Int32, _
      ByVal intPRODUCT_ID As Int32, _
      ByVal strITEM_CODE As String, _
      ByVal strLOCATION1 As String, _
      ByVal strLOCATION2 As String, _
      ByVal decRETAIL_PRICE As Decimal, _
      ByVal decAVERAGE_COST As Decimal, _
      ByVal decLAST_COST As Decimal, _
      ByVal decCURRENT_COST As Decimal, _
      ByVal strDONT_REORDER As String, _
      ByVal bytWEEKS_COVER As Byte, _
      ByVal intMAXIMUM As Int32, _
      ByVal intMINIMUM As Int32, _
      ByVal dtLAST_PRICE_UPD As Date, _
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
      ByVal dtDT_LASTUPDATED As Date, _
      ByVal dtLAST_COST_UPD As Date, _
      ByVal decPRICE5 As Decimal, _
      ByVal decPRICE6 As Decimal, _
      ByVal decPRICE7 As Decimal, _
      ByVal intSYNC_TOKEN As Int32?, _
      ByVal intSYNC_NEW_REC As Int32?)

        ' This builds the same full-column statement as the first overload, so the same rule
        ' applies: every column except RECNUM is overwritten with the passed values.
        Dim strSQL As String
        'Update a record in the PRODDTL table.
        strSQL = "UPDATE [PRODDTL] SET " & _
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
                   "[SYNC_NEW_REC] = @SYNC_NEW_REC " & _
                   "WHERE [RECNUM] = @RECNUM"

        ' The caller owns scConnection: it must already be open, and this method neither opens,
        ' closes nor disposes it, so several updates can share one connection.
        Try

            ' No Transaction is assigned to the command. If the caller's connection has a pending
            ' local transaction, SqlClient refuses to execute, so this overload suits only
            ' connections used without one.
            Using CM As New SqlCommand(strSQL, scConnection)
                'Add parameters.
                CM.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                ' The parameter list matches the first overload exactly, so any column added to
                ' the SQL must be added to both overloads with the same name and type.
                CM.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                CM.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                CM.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                CM.Parameters.Add("@PRODUCT_ID", SqlDbType.Int).Value = intPRODUCT_ID
                CM.Parameters.Add("@ITEM_CODE", SqlDbType.Char).Value = strITEM_CODE
                CM.Parameters.Add("@LOCATION1", SqlDbType.Char).Value = strLOCATION1
                CM.Parameters.Add("@LOCATION2", SqlDbType.Char).Value = strLOCATION2
                CM.Parameters.Add("@RETAIL_PRICE", SqlDbType.Decimal).Value = decRETAIL_PRICE
                CM.Parameters.Add("@AVERAGE_COST", SqlDbType.Decimal).Value = decAVERAGE_COST
                CM.Parameters.Add("@LAST_COST", SqlDbType.Decimal).Value = decLAST_COST
                CM.Parameters.Add("@CURRENT_COST", SqlDbType.Decimal).Value = decCURRENT_COST
                CM.Parameters.Add("@DONT_REORDER", SqlDbType.Char).Value = strDONT_REORDER
                CM.Parameters.Add("@WEEKS_COVER", SqlDbType.TinyInt).Value = bytWEEKS_COVER
                CM.Parameters.Add("@MAXIMUM", SqlDbType.Int).Value = intMAXIMUM
                CM.Parameters.Add("@MINIMUM", SqlDbType.Int).Value = intMINIMUM
                CM.Parameters.Add("@LAST_PRICE_UPD", SqlDbType.DateTime).Value = dtLAST_PRICE_UPD
                CM.Parameters.Add("@QTY_ON_HAND", SqlDbType.Decimal).Value = decQTY_ON_HAND
                CM.Parameters.Add("@QTY_IN_KITS", SqlDbType.Decimal).Value = decQTY_IN_KITS
                CM.Parameters.Add("@QTY_ON_ORDER", SqlDbType.Decimal).Value = decQTY_ON_ORDER
                CM.Parameters.Add("@QTY_RESERVED", SqlDbType.Decimal).Value = decQTY_RESERVED
                CM.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                CM.Parameters.Add("@QTY_ON_LAYBY", SqlDbType.Decimal).Value = decQTY_ON_LAYBY
                CM.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                CM.Parameters.Add("@QTY_STOCKTAKE", SqlDbType.Decimal).Value = decQTY_STOCKTAKE
                CM.Parameters.Add("@STAKE_COUNTED", SqlDbType.Char).Value = strSTAKE_COUNTED
                CM.Parameters.Add("@PRICE2", SqlDbType.Decimal).Value = decPRICE2
                CM.Parameters.Add("@PRICE3", SqlDbType.Decimal).Value = decPRICE3
                CM.Parameters.Add("@PRICE4", SqlDbType.Decimal).Value = decPRICE4
                CM.Parameters.Add("@COST2", SqlDbType.Decimal).Value = decCOST2
                CM.Parameters.Add("@COST3", SqlDbType.Decimal).Value = decCOST3
                CM.Parameters.Add("@STOCKORDERCOST", SqlDbType.Decimal).Value = decSTOCKORDERCOST
                CM.Parameters.Add("@QTY_RETURNED", SqlDbType.Decimal).Value = decQTY_RETURNED
                CM.Parameters.Add("@QTY_BACKORDER", SqlDbType.Decimal).Value = decQTY_BACKORDER
                CM.Parameters.Add("@QTY_BO_PEND", SqlDbType.Decimal).Value = decQTY_BO_PEND
                CM.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE
                CM.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                CM.Parameters.Add("@LAST_COST_UPD", SqlDbType.DateTime).Value = dtLAST_COST_UPD
                CM.Parameters.Add("@PRICE5", SqlDbType.Decimal).Value = decPRICE5
                CM.Parameters.Add("@PRICE6", SqlDbType.Decimal).Value = decPRICE6
                CM.Parameters.Add("@PRICE7", SqlDbType.Decimal).Value = decPRICE7
                ' As in the first overload, an empty sync value is sent as NULL rather than
                ' skipped, so a missing value clears the stored one.
                If Not intSYNC_TOKEN Is Nothing Then
                    CM.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = CType(intSYNC_TOKEN, Int32)
                Else
                    CM.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = System.DBNull.Value
                End If
                If Not intSYNC_NEW_REC Is Nothing Then
                    CM.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = CType(intSYNC_NEW_REC, Int32)
                Else
                    CM.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = System.DBNull.Value
                End If
                ' A closed scConnection makes this call throw InvalidOperationException, which the
                ' handler below wraps.
                CM.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged.
            Throw
        Catch ex As Exception
            ' Errors are wrapped with the same message prefix as the self-connecting overloads, so
            ' callers cannot tell from the message which overload failed.
            Throw New ApplicationException("clsDbPRODDTL.Update: Error updating record in table ""PRODDTL"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update a record in table 'PRODDTL', with parameters supplied.
    ''' </summary>
    Friend Shared Sub Update( _
     ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter)
        Dim strSQL As String
        ' Holds the SET fragments built from the parameter names, exactly as in the
        ' self-connecting parameter overload.
        Dim strParamNames As New List(Of String)
        'Update records from the PRODDTL table.
        Try
            ' Each supplied parameter is checked for a leading '@' before any SQL text is built,
            ' so a bad name stops the call before the server is contacted.
            For Each P As SqlParameter In aspParams
                If Not P.ParameterName.StartsWith("@") Then
                    ' Raised inside the Try, so it reaches the caller wrapped a second time by the
                    ' general handler.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & P.ParameterName)
                Else
                    ' "@RECNUM" is left out of the SET list so the key that selects the row is
                    ' never itself assigned.
                    If P.ParameterName <> "@RECNUM" Then strParamNames.Add("[" & P.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & P.ParameterName)
                End If
            Next
            ' An empty parameter list leaves the SET list empty, which the server rejects.
            strSQL = "UPDATE [PRODDTL] SET " & String.Join(", ", strParamNames.ToArray) & " WHERE [RECNUM] = @RECNUM"
            ' The command runs on the caller's connection, with the same open-connection and
            ' no-transaction requirements as the typed overload that takes scConnection.
            Using CM As New SqlCommand(strSQL, scConnection)
                'Add parameters.
                CM.Parameters.AddRange(aspParams)
                ' Without an @RECNUM parameter among aspParams the statement fails on the server,
                ' and zero matching rows pass silently.
                CM.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts bypass the wrapping below.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the original kept as InnerException, matching
            ' the other overloads.
            Throw New ApplicationException("clsDbPRODDTL.Update: Error updating record in table ""PRODDTL"": " & ex.Message, ex)
        End Try
    End Sub

End Class
