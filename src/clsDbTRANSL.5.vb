' Updates one TRANSL row, chosen by RECNUM, on a connection the caller supplies. There are two
' ways in. The first overload runs a fixed UPDATE that sets every column from typed arguments. The
' second builds its SET list from whatever named SqlParameter objects it receives, so only those
' columns change. Both overloads share the same error path: a thread abort passes through
' untouched, and any other failure is rethrown as an ApplicationException that keeps the original
' as its inner exception. Neither overload keeps state between calls, and neither checks how many
' rows were changed.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSL

    ''' <summary>
    ''' Writes every column of the TRANSL row whose RECNUM matches, from typed arguments. Only DESC
    ''' and the two sync values can become NULL; every other argument is written as given, and a
    ''' Nothing string is not turned into DBNull. The connection must already be open and stays open; the caller owns it.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal intRECNUM As Integer, ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, ByVal intID As Integer, ByVal intTRANSH_ID As Integer, ByVal intPRODDTL_ID As Integer, ByVal intGLCHART_ID As Integer, ByVal intACCOUNT_ID As Integer, ByVal intSALETYPE_ID As Integer, ByVal dtENT_DATE As DateTime, ByVal dtPOST_DATE As DateTime, ByVal shtYEAR As Int16, ByVal shtPERIOD As Int16, ByVal strDESC As String, ByVal decQTY As Decimal, ByVal decQTY_DEL_DOCKET As Decimal, ByVal decQTY_PRE_SOLD As Decimal, ByVal decQTY_LAYBY As Decimal, ByVal decQTY_BACK_ORDER As Decimal, ByVal decQTY_ORDERED As Decimal, ByVal decQTY_RECEIVED As Decimal, ByVal decQTY_CREDITED As Decimal, ByVal decHOURS_WORKED As Decimal, ByVal strUSE_PACK_QTY As String, ByVal intPACK_QTY As Integer, ByVal intORDERL_ID As Integer, ByVal strPRE_SOLD_FLAG As String, ByVal decRRP As Decimal, ByVal decUNIT_PRICE As Decimal, ByVal decAMOUNT As Decimal, ByVal decUNIT_COST As Decimal, ByVal decSALES_TAX As Decimal, ByVal decUNIT_TAX_COS As Decimal, ByVal decTAX_CLAIMABLE As Decimal, ByVal strDEPOSIT As String, ByVal decDEPOSIT_AMOUNT As Decimal, ByVal intDEPOSIT_ID As Integer, ByVal shtDEPOSIT_CR_TYPE As Int16, ByVal intORIGINAL_INV As Integer, ByVal strSOURCE As String, ByVal strTYPE As String, ByVal strNOTES As String, ByVal strRO_NOTES As String, ByVal intCR_INV_JOB_CARD As Integer, ByVal decTAX_DIFFERENCE As Decimal, ByVal decCOST_DIFFERENCE As Decimal, ByVal decTAX_ON_CRINV As Decimal, ByVal intVEHICLES_ID As Integer, ByVal strCOST_TYPE As String, ByVal intKIT As Integer, ByVal intPROMO_REC As Integer, ByVal decSHIPPING_COST As Decimal, ByVal decDUTY As Decimal, ByVal strFILLED As String, ByVal shtPUMP As Int16, ByVal decSTOCKFILE_PRICE As Decimal, ByVal strCONTROL_NUMBER As String, ByVal strGST_TYPE As String, ByVal intFOR_BRANCH As Integer, ByVal intWRECKTRH_ID As Integer, ByVal intWRECKTRl_ID As Integer, ByVal intBO_RECEIVE_ID As Integer, ByVal intSUBLET_ID As Integer, ByVal strFORCE_GST As String, ByVal intRECON_REC As Integer, ByVal intPOSITION As Integer, ByVal decFOREIGN_AMOUNT As Decimal, ByVal decHOLDBACK_AMT As Decimal, ByVal decCLAIM_AMT As Decimal, ByVal decBONUS_AMT As Decimal, ByVal intJOBCODE_ID As Integer, ByVal intReconL_ID As Integer, ByVal intBackOrd_TransL As Integer, ByVal strSERIAL_NO As String, ByVal intLOYALTY_POINTS As Integer, ByVal strLOYALTY_ACC_OR_RED As String, ByVal strPARTS_ALLOCATED As String, ByVal strFOR_SVC_CLAIM As String, ByVal strFOR_BILLBACK As String, ByVal strBILLBACK_REASON As String, ByVal strRoyRel_Approv_No As String, ByVal decRoyRel_AgreedAmt As Decimal, ByVal decUnit_Price_Orig As Decimal, ByVal intSYNC_TOKEN As System.Nullable(Of Integer), ByVal intSYNC_NEW_REC As System.Nullable(Of Integer))

        ' Command-text
        Const cmSql As String = "UPDATE [TRANSL] SET " & _
                "[COMPANY_ID] = @COMPANY_ID, " & _
                "[BRANCH_ID] = @BRANCH_ID, " & _
                "[ID] = @ID, " & _
                "[TRANSH_ID] = @TRANSH_ID, " & _
                "[PRODDTL_ID] = @PRODDTL_ID, " & _
                "[GLCHART_ID] = @GLCHART_ID, " & _
                "[ACCOUNT_ID] = @ACCOUNT_ID, " & _
                "[SALETYPE_ID] = @SALETYPE_ID, " & _
                "[ENT_DATE] = @ENT_DATE, " & _
                "[POST_DATE] = @POST_DATE, " & _
                "[YEAR] = @YEAR, " & _
                "[PERIOD] = @PERIOD, " & _
                "[DESC] = @DESC, " & _
                "[QTY] = @QTY, " & _
                "[QTY_DEL_DOCKET] = @QTY_DEL_DOCKET, " & _
                "[QTY_PRE_SOLD] = @QTY_PRE_SOLD, " & _
                "[QTY_LAYBY] = @QTY_LAYBY, " & _
                "[QTY_BACK_ORDER] = @QTY_BACK_ORDER, " & _
                "[QTY_ORDERED] = @QTY_ORDERED, " & _
                "[QTY_RECEIVED] = @QTY_RECEIVED, " & _
                "[QTY_CREDITED] = @QTY_CREDITED, " & _
                "[HOURS_WORKED] = @HOURS_WORKED, " & _
                "[USE_PACK_QTY] = @USE_PACK_QTY, " & _
                "[PACK_QTY] = @PACK_QTY, " & _
                "[ORDERL_ID] = @ORDERL_ID, " & _
                "[PRE_SOLD_FLAG] = @PRE_SOLD_FLAG, " & _
                "[RRP] = @RRP, " & _
                "[UNIT_PRICE] = @UNIT_PRICE, " & _
                "[AMOUNT] = @AMOUNT, " & _
                "[UNIT_COST] = @UNIT_COST, " & _
                "[SALES_TAX] = @SALES_TAX, " & _
                "[UNIT_TAX_COS] = @UNIT_TAX_COS, " & _
                "[TAX_CLAIMABLE] = @TAX_CLAIMABLE, " & _
                "[DEPOSIT] = @DEPOSIT, " & _
                "[DEPOSIT_AMOUNT] = @DEPOSIT_AMOUNT, " & _
                "[DEPOSIT_ID] = @DEPOSIT_ID, " & _
                "[DEPOSIT_CR_TYPE] = @DEPOSIT_CR_TYPE, " & _
                "[ORIGINAL_INV] = @ORIGINAL_INV, " & _
                "[SOURCE] = @SOURCE, " & _
                "[TYPE] = @TYPE, " & _
                "[NOTES] = @NOTES, " & _
                "[RO_NOTES] = @RO_NOTES, " & _
                "[CR_INV_JOB_CARD] = @CR_INV_JOB_CARD, " & _
                "[TAX_DIFFERENCE] = @TAX_DIFFERENCE, " & _
                "[COST_DIFFERENCE] = @COST_DIFFERENCE, " & _
                "[TAX_ON_CRINV] = @TAX_ON_CRINV, " & _
                "[VEHICLES_ID] = @VEHICLES_ID, " & _
                "[COST_TYPE] = @COST_TYPE, " & _
                "[KIT] = @KIT, " & _
                "[PROMO_REC] = @PROMO_REC, " & _
                "[SHIPPING_COST] = @SHIPPING_COST, " & _
                "[DUTY] = @DUTY, " & _
                "[FILLED] = @FILLED, " & _
                "[PUMP] = @PUMP, " & _
                "[STOCKFILE_PRICE] = @STOCKFILE_PRICE, " & _
                "[CONTROL_NUMBER] = @CONTROL_NUMBER, " & _
                "[GST_TYPE] = @GST_TYPE, " & _
                "[FOR_BRANCH] = @FOR_BRANCH, " & _
                "[WRECKTRH_ID] = @WRECKTRH_ID, " & _
                "[WRECKTRl_ID] = @WRECKTRl_ID, " & _
                "[BO_RECEIVE_ID] = @BO_RECEIVE_ID, " & _
                "[SUBLET_ID] = @SUBLET_ID, " & _
                "[FORCE_GST] = @FORCE_GST, " & _
                "[RECON_REC] = @RECON_REC, " & _
                "[POSITION] = @POSITION, " & _
                "[FOREIGN_AMOUNT] = @FOREIGN_AMOUNT, " & _
                "[HOLDBACK_AMT] = @HOLDBACK_AMT, " & _
                "[CLAIM_AMT] = @CLAIM_AMT, " & _
                "[BONUS_AMT] = @BONUS_AMT, " & _
                "[JOBCODE_ID] = @JOBCODE_ID, " & _
                "[ReconL_ID] = @ReconL_ID, " & _
                "[BackOrd_TransL] = @BackOrd_TransL, " & _
                "[SERIAL_NO] = @SERIAL_NO, " & _
                "[LOYALTY_POINTS] = @LOYALTY_POINTS, " & _
                "[LOYALTY_ACC_OR_RED] = @LOYALTY_ACC_OR_RED, " & _
                "[PARTS_ALLOCATED] = @PARTS_ALLOCATED, " & _
                "[FOR_SVC_CLAIM] = @FOR_SVC_CLAIM, " & _
                "[FOR_BILLBACK] = @FOR_BILLBACK, " & _
                "[BILLBACK_REASON] = @BILLBACK_REASON, " & _
                "[RoyRel_Approv_No] = @RoyRel_Approv_No, " & _
                "[RoyRel_AgreedAmt] = @RoyRel_AgreedAmt, " & _
                "[Unit_Price_Orig] = @Unit_Price_Orig, " & _
                "[SYNC_TOKEN] = @SYNC_TOKEN, " & _
                "[SYNC_NEW_REC] = @SYNC_NEW_REC " & _
                "WHERE [RECNUM] = @RECNUM"

        ' Everything from command creation to execution sits inside this Try, so a bad parameter
        ' value, a server error or a closed connection all reach the same wrapping catch below.
        Try

            ' Using disposes the command on every path, including exceptions, but leaves the
            ' connection open for the caller. No Transaction is assigned to the command. If the
            ' caller has begun a local SqlTransaction on this connection, SqlClient refuses to
            ' execute a command that is not enlisted in it.
            Using cmCommand As New SqlCommand(cmSql, scConnection)
                ' Parameters bind by name, not by position, so @RECNUM can be added first even
                ' though it appears last in the statement text. The SqlDbType of each parameter is
                ' set explicitly. Size, precision and scale are not set, so SqlClient infers them
                ' from each value.
                cmCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                cmCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                cmCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                cmCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                cmCommand.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                cmCommand.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                cmCommand.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                cmCommand.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                cmCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                ' SQL datetime cannot hold values as early as DateTime.MinValue. An unset DateTime
                ' passed here therefore makes the server reject the statement, and the caller sees
                ' the wrapped exception.
                cmCommand.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                cmCommand.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                ' Int16 arguments map directly onto SmallInt, so every value the argument can hold
                ' fits the parameter type.
                cmCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                cmCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                ' Only a Nothing reference becomes NULL here. An empty string is sent as an empty
                ' string. For example, strDESC = "" stores '' in DESC, not NULL.
                If strDESC Is Nothing Then
                    cmCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If
                ' Decimal values are sent without an explicit precision or scale. The column's own
                ' definition applies when the value is stored. A value too large for the column is
                ' rejected by the server and surfaces as the wrapped ApplicationException.
                cmCommand.Parameters.Add("@QTY", SqlDbType.Decimal).Value = decQTY
                cmCommand.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                cmCommand.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                cmCommand.Parameters.Add("@QTY_LAYBY", SqlDbType.Decimal).Value = decQTY_LAYBY
                cmCommand.Parameters.Add("@QTY_BACK_ORDER", SqlDbType.Decimal).Value = decQTY_BACK_ORDER
                cmCommand.Parameters.Add("@QTY_ORDERED", SqlDbType.Decimal).Value = decQTY_ORDERED
                cmCommand.Parameters.Add("@QTY_RECEIVED", SqlDbType.Decimal).Value = decQTY_RECEIVED
                cmCommand.Parameters.Add("@QTY_CREDITED", SqlDbType.Decimal).Value = decQTY_CREDITED
                cmCommand.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
                ' Unlike DESC, Char and VarChar arguments like this one go through unchecked. If
                ' the Value is Nothing, SqlClient treats the parameter as not supplied and the
                ' whole update fails. Callers must therefore pass a string, even an empty one, for
                ' these columns.
                cmCommand.Parameters.Add("@USE_PACK_QTY", SqlDbType.Char).Value = strUSE_PACK_QTY
                cmCommand.Parameters.Add("@PACK_QTY", SqlDbType.Int).Value = intPACK_QTY
                cmCommand.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                cmCommand.Parameters.Add("@PRE_SOLD_FLAG", SqlDbType.Char).Value = strPRE_SOLD_FLAG
                cmCommand.Parameters.Add("@RRP", SqlDbType.Decimal).Value = decRRP
                cmCommand.Parameters.Add("@UNIT_PRICE", SqlDbType.Decimal).Value = decUNIT_PRICE
                cmCommand.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                cmCommand.Parameters.Add("@UNIT_COST", SqlDbType.Decimal).Value = decUNIT_COST
                cmCommand.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                cmCommand.Parameters.Add("@UNIT_TAX_COS", SqlDbType.Decimal).Value = decUNIT_TAX_COS
                cmCommand.Parameters.Add("@TAX_CLAIMABLE", SqlDbType.Decimal).Value = decTAX_CLAIMABLE
                ' Char parameters carry the string as given. A fixed-width Char column pads
                ' shorter values with spaces when it stores them, so values read back later may
                ' carry trailing blanks.
                cmCommand.Parameters.Add("@DEPOSIT", SqlDbType.Char).Value = strDEPOSIT
                cmCommand.Parameters.Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
                cmCommand.Parameters.Add("@DEPOSIT_ID", SqlDbType.Int).Value = intDEPOSIT_ID
                cmCommand.Parameters.Add("@DEPOSIT_CR_TYPE", SqlDbType.SmallInt).Value = shtDEPOSIT_CR_TYPE
                cmCommand.Parameters.Add("@ORIGINAL_INV", SqlDbType.Int).Value = intORIGINAL_INV
                ' VarChar parameters without a declared size take their length from the string. A
                ' string longer than the column is rejected by the server rather than silently
                ' cut.
                cmCommand.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                cmCommand.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                cmCommand.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                cmCommand.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
                cmCommand.Parameters.Add("@CR_INV_JOB_CARD", SqlDbType.Int).Value = intCR_INV_JOB_CARD
                cmCommand.Parameters.Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
                cmCommand.Parameters.Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
                cmCommand.Parameters.Add("@TAX_ON_CRINV", SqlDbType.Decimal).Value = decTAX_ON_CRINV
                cmCommand.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
                cmCommand.Parameters.Add("@COST_TYPE", SqlDbType.Char).Value = strCOST_TYPE
                cmCommand.Parameters.Add("@KIT", SqlDbType.Int).Value = intKIT
                cmCommand.Parameters.Add("@PROMO_REC", SqlDbType.Int).Value = intPROMO_REC
                cmCommand.Parameters.Add("@SHIPPING_COST", SqlDbType.Decimal).Value = decSHIPPING_COST
                cmCommand.Parameters.Add("@DUTY", SqlDbType.Decimal).Value = decDUTY
                cmCommand.Parameters.Add("@FILLED", SqlDbType.Char).Value = strFILLED
                cmCommand.Parameters.Add("@PUMP", SqlDbType.SmallInt).Value = shtPUMP
                cmCommand.Parameters.Add("@STOCKFILE_PRICE", SqlDbType.Decimal).Value = decSTOCKFILE_PRICE
                cmCommand.Parameters.Add("@CONTROL_NUMBER", SqlDbType.Char).Value = strCONTROL_NUMBER
                cmCommand.Parameters.Add("@GST_TYPE", SqlDbType.Char).Value = strGST_TYPE
                cmCommand.Parameters.Add("@FOR_BRANCH", SqlDbType.Int).Value = intFOR_BRANCH
                cmCommand.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                ' The parameter name keeps the same mixed case as the column and placeholder in
                ' the statement text. Changing one spelling without the others breaks the binding.
                cmCommand.Parameters.Add("@WRECKTRl_ID", SqlDbType.Int).Value = intWRECKTRl_ID
                cmCommand.Parameters.Add("@BO_RECEIVE_ID", SqlDbType.Int).Value = intBO_RECEIVE_ID
                cmCommand.Parameters.Add("@SUBLET_ID", SqlDbType.Int).Value = intSUBLET_ID
                cmCommand.Parameters.Add("@FORCE_GST", SqlDbType.Char).Value = strFORCE_GST
                cmCommand.Parameters.Add("@RECON_REC", SqlDbType.Int).Value = intRECON_REC
                cmCommand.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                cmCommand.Parameters.Add("@FOREIGN_AMOUNT", SqlDbType.Decimal).Value = decFOREIGN_AMOUNT
                cmCommand.Parameters.Add("@HOLDBACK_AMT", SqlDbType.Decimal).Value = decHOLDBACK_AMT
                cmCommand.Parameters.Add("@CLAIM_AMT", SqlDbType.Decimal).Value = decCLAIM_AMT
                cmCommand.Parameters.Add("@BONUS_AMT", SqlDbType.Decimal).Value = decBONUS_AMT
                cmCommand.Parameters.Add("@JOBCODE_ID", SqlDbType.Int).Value = intJOBCODE_ID
                cmCommand.Parameters.Add("@ReconL_ID", SqlDbType.Int).Value = intReconL_ID
                cmCommand.Parameters.Add("@BackOrd_TransL", SqlDbType.Int).Value = intBackOrd_TransL
                cmCommand.Parameters.Add("@SERIAL_NO", SqlDbType.VarChar).Value = strSERIAL_NO
                cmCommand.Parameters.Add("@LOYALTY_POINTS", SqlDbType.Int).Value = intLOYALTY_POINTS
                cmCommand.Parameters.Add("@LOYALTY_ACC_OR_RED", SqlDbType.Char).Value = strLOYALTY_ACC_OR_RED
                cmCommand.Parameters.Add("@PARTS_ALLOCATED", SqlDbType.Char).Value = strPARTS_ALLOCATED
                cmCommand.Parameters.Add("@FOR_SVC_CLAIM", SqlDbType.Char).Value = strFOR_SVC_CLAIM
                cmCommand.Parameters.Add("@FOR_BILLBACK", SqlDbType.Char).Value = strFOR_BILLBACK
                cmCommand.Parameters.Add("@BILLBACK_REASON", SqlDbType.Char).Value = strBILLBACK_REASON
                cmCommand.Parameters.Add("@RoyRel_Approv_No", SqlDbType.VarChar).Value = strRoyRel_Approv_No
                cmCommand.Parameters.Add("@RoyRel_AgreedAmt", SqlDbType.Decimal).Value = decRoyRel_AgreedAmt
                cmCommand.Parameters.Add("@Unit_Price_Orig", SqlDbType.Decimal).Value = decUnit_Price_Orig
                ' A Nullable Integer with no value becomes DBNull. Otherwise its value is sent.
                ' For example, Nothing writes NULL to SYNC_TOKEN, and 5 writes 5.
                If Not intSYNC_TOKEN.HasValue Then
                    cmCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                ' SYNC_NEW_REC follows the same rule as SYNC_TOKEN, independently of it. One can
                ' be NULL while the other holds a number.
                If Not intSYNC_NEW_REC.HasValue Then
                    cmCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If

                ' The affected-row count is thrown away. A RECNUM that matches no row completes
                ' without error and changes nothing, so callers cannot tell that case from a
                ' successful update.
                cmCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that callers see the abort itself rather
            ' than an ApplicationException wrapper.
            Throw
        Catch ex As Exception
            ' The message names the method and table and appends the original message. The inner
            ' exception keeps the original exception, such as a SqlException with its error
            ' number, for callers that need to inspect it.
            Throw New ApplicationException("clsDbTRANSL.Update: Error updating record in table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter)

        ' strSql is assembled only after every parameter name has passed the prefix check.
        Dim strSql As String
        ' Holds one "[column] = @name" fragment per parameter, in the order the parameters were
        ' passed.
        Dim aUpdateColumns As New Generic.List(Of String)

        Try
            ' For example, parameters @RECNUM = 7, @QTY = 2 and @DESC = "x" give "UPDATE [TRANSL]
            ' SET [QTY] = @QTY, [DESC] = @DESC WHERE [RECNUM] = @RECNUM".
            For Each sp As SqlParameter In aspParams
                ' This check runs before any SQL is sent. Because it throws inside the Try, the
                ' message reaches the caller wrapped by the catch below.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Names are spliced into the statement text as identifiers, not passed as values.
                ' Each name must therefore be an actual TRANSL column. TrimStart removes every
                ' leading "@", so "@@QTY" would produce "[QTY] = @@QTY".
                If sp.ParameterName <> "@RECNUM" Then aUpdateColumns.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next
            ' When only @RECNUM is given, the SET list is empty and the server rejects the
            ' malformed statement. The same column passed twice is also rejected, because SQL
            ' Server does not allow a column to be assigned twice in one SET list. Both failures
            ' come back as the wrapped exception.
            strSql = "UPDATE [TRANSL] SET " & String.Join(", ", aUpdateColumns.ToArray) & " WHERE [RECNUM] = @RECNUM"

            Using cmCommand As New SqlCommand(strSql, scConnection)
                ' The caller's own parameter objects are attached here, not copies of them.
                ' SqlClient will not add a parameter that already belongs to another command's
                ' collection. The same objects therefore cannot be reused for a second call as
                ' they are.
                cmCommand.Parameters.AddRange(aspParams)

                ' As in the typed overload, the row count is ignored, and a RECNUM with no
                ' matching row passes without error.
                cmCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as is, matching the typed overload.
            Throw
        Catch ex As Exception
            ' The wrapper text is the same as in the typed overload, so callers cannot tell from
            ' the message which overload failed.
            Throw New ApplicationException("clsDbTRANSL.Update: Error updating record in table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Sub

End Class
