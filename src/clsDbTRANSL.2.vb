' Writes one row to the TRANSL table through a single parameterized SQL INSERT run on a connection
' the caller supplies. The one shared method takes one argument per column, binds each to a typed
' SqlClient parameter with the same name, and executes the statement once. Nothing is returned and
' no state is kept between calls, so calls are independent of each other. Any failure other than a
' thread abort reaches the caller as an ApplicationException that wraps the original error.
Partial Friend NotInheritable Class clsDbTRANSL

    ''' <summary>
    ''' Every argument feeds the column of the same name, and the arguments are positional. Many
    ''' neighbouring ones share a type, so swapping two Integer ids or two Decimal amounts still
    ''' compiles and stores the values in the wrong columns. The connection must already be open,
    ''' because ExecuteNonQuery refuses a closed one. This method neither opens nor closes it, so
    ''' the caller keeps ownership of its lifetime.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal intRECNUM As Integer, ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, ByVal intID As Integer, ByVal intTRANSH_ID As Integer, ByVal intPRODDTL_ID As Integer, ByVal intGLCHART_ID As Integer, ByVal intACCOUNT_ID As Integer, ByVal intSALETYPE_ID As Integer, ByVal dtENT_DATE As Date, ByVal dtPOST_DATE As Date, ByVal shtYEAR As Short, ByVal shtPERIOD As Short, ByVal strDESC As String, ByVal decQTY As Decimal, ByVal decQTY_DEL_DOCKET As Decimal, ByVal decQTY_PRE_SOLD As Decimal, ByVal decQTY_LAYBY As Decimal, ByVal decQTY_BACK_ORDER As Decimal, ByVal decQTY_ORDERED As Decimal, ByVal decQTY_RECEIVED As Decimal, ByVal decQTY_CREDITED As Decimal, ByVal decHOURS_WORKED As Decimal, ByVal strUSE_PACK_QTY As String, ByVal intPACK_QTY As Integer, ByVal intORDERL_ID As Integer, ByVal strPRE_SOLD_FLAG As String, ByVal decRRP As Decimal, ByVal decUNIT_PRICE As Decimal, ByVal decAMOUNT As Decimal, ByVal decUNIT_COST As Decimal, ByVal decSALES_TAX As Decimal, ByVal decUNIT_TAX_COS As Decimal, ByVal decTAX_CLAIMABLE As Decimal, ByVal strDEPOSIT As String, ByVal decDEPOSIT_AMOUNT As Decimal, ByVal intDEPOSIT_ID As Integer, ByVal shtDEPOSIT_CR_TYPE As Short, ByVal intORIGINAL_INV As Integer, ByVal strSOURCE As String, ByVal strTYPE As String, ByVal strNOTES As String, ByVal strRO_NOTES As String, ByVal intCR_INV_JOB_CARD As Integer, ByVal decTAX_DIFFERENCE As Decimal, ByVal decCOST_DIFFERENCE As Decimal, ByVal decTAX_ON_CRINV As Decimal, ByVal intVEHICLES_ID As Integer, ByVal strCOST_TYPE As String, ByVal intKIT As Integer, ByVal intPROMO_REC As Integer, ByVal decSHIPPING_COST As Decimal, ByVal decDUTY As Decimal, ByVal strFILLED As String, ByVal shtPUMP As Short, ByVal decSTOCKFILE_PRICE As Decimal, ByVal strCONTROL_NUMBER As String, ByVal strGST_TYPE As String, ByVal intFOR_BRANCH As Integer, ByVal intWRECKTRH_ID As Integer, ByVal intWRECKTRl_ID As Integer, ByVal intBO_RECEIVE_ID As Integer, ByVal intSUBLET_ID As Integer, ByVal strFORCE_GST As String, ByVal intRECON_REC As Integer, ByVal intPOSITION As Integer, ByVal decFOREIGN_AMOUNT As Decimal, ByVal decHOLDBACK_AMT As Decimal, ByVal decCLAIM_AMT As Decimal, ByVal decBONUS_AMT As Decimal, ByVal intJOBCODE_ID As Integer, ByVal intReconL_ID As Integer, ByVal intBackOrd_TransL As Integer, ByVal strSERIAL_NO As String, ByVal intLOYALTY_POINTS As Integer, ByVal strLOYALTY_ACC_OR_RED As String, ByVal strPARTS_ALLOCATED As String, ByVal strFOR_SVC_CLAIM As String, ByVal strFOR_BILLBACK As String, ByVal strBILLBACK_REASON As String, ByVal strRoyRel_Approv_No As String, ByVal decRoyRel_AgreedAmt As Decimal, ByVal decUnit_Price_Orig As Decimal, ByVal intSYNC_TOKEN As Nullable(Of Integer), ByVal intSYNC_NEW_REC As Nullable(Of Integer))

        ' The statement is a compile-time constant, so no caller text is ever joined into the SQL
        ' and every value travels only as a parameter. Column names are bracketed so that names
        ' such as DESC, which is a T-SQL keyword, are read as identifiers. Each @name in VALUES
        ' sits in the same position as its column in the list above, and keeping the two lists
        ' aligned is what puts each value in the right column.
        Try
            ' Define INSERT query.
            Const gcstrSqlInsert As String = _
                "INSERT INTO [TRANSL] (" & _
                "[RECNUM], " & _
                "[COMPANY_ID], " & _
                "[BRANCH_ID], " & _
                "[ID], " & _
                "[TRANSH_ID], " & _
                "[PRODDTL_ID], " & _
                "[GLCHART_ID], " & _
                "[ACCOUNT_ID], " & _
                "[SALETYPE_ID], " & _
                "[ENT_DATE], " & _
                "[POST_DATE], " & _
                "[YEAR], " & _
                "[PERIOD], " & _
                "[DESC], " & _
                "[QTY], " & _
                "[QTY_DEL_DOCKET], " & _
                "[QTY_PRE_SOLD], " & _
                "[QTY_LAYBY], " & _
                "[QTY_BACK_ORDER], " & _
                "[QTY_ORDERED], " & _
                "[QTY_RECEIVED], " & _
                "[QTY_CREDITED], " & _
                "[HOURS_WORKED], " & _
                "[USE_PACK_QTY], " & _
                "[PACK_QTY], " & _
                "[ORDERL_ID], " & _
                "[PRE_SOLD_FLAG], " & _
                "[RRP], " & _
                "[UNIT_PRICE], " & _
                "[AMOUNT], " & _
                "[UNIT_COST], " & _
                "[SALES_TAX], " & _
                "[UNIT_TAX_COS], " & _
                "[TAX_CLAIMABLE], " & _
                "[DEPOSIT], " & _
                "[DEPOSIT_AMOUNT], " & _
                "[DEPOSIT_ID], " & _
                "[DEPOSIT_CR_TYPE], " & _
                "[ORIGINAL_INV], " & _
                "[SOURCE], " & _
                "[TYPE], " & _
                "[NOTES], " & _
                "[RO_NOTES], " & _
                "[CR_INV_JOB_CARD], " & _
                "[TAX_DIFFERENCE], " & _
                "[COST_DIFFERENCE], " & _
                "[TAX_ON_CRINV], " & _
                "[VEHICLES_ID], " & _
                "[COST_TYPE], " & _
                "[KIT], " & _
                "[PROMO_REC], " & _
                "[SHIPPING_COST], " & _
                "[DUTY], " & _
                "[FILLED], " & _
                "[PUMP], " & _
                "[STOCKFILE_PRICE], " & _
                "[CONTROL_NUMBER], " & _
                "[GST_TYPE], " & _
                "[FOR_BRANCH], " & _
                "[WRECKTRH_ID], " & _
                "[WRECKTRl_ID], " & _
                "[BO_RECEIVE_ID], " & _
                "[SUBLET_ID], " & _
                "[FORCE_GST], " & _
                "[RECON_REC], " & _
                "[POSITION], " & _
                "[FOREIGN_AMOUNT], " & _
                "[HOLDBACK_AMT], " & _
                "[CLAIM_AMT], " & _
                "[BONUS_AMT], " & _
                "[JOBCODE_ID], " & _
                "[ReconL_ID], " & _
                "[BackOrd_TransL], " & _
                "[SERIAL_NO], " & _
                "[LOYALTY_POINTS], " & _
                "[LOYALTY_ACC_OR_RED], " & _
                "[PARTS_ALLOCATED], " & _
                "[FOR_SVC_CLAIM], " & _
                "[FOR_BILLBACK], " & _
                "[BILLBACK_REASON], " & _
                "[RoyRel_Approv_No], " & _
                "[RoyRel_AgreedAmt], " & _
                "[Unit_Price_Orig], " & _
                "[SYNC_TOKEN], " & _
                "[SYNC_NEW_REC]" & _
                ") " & _
                "VALUES (" & _
                "@RECNUM, " & _
                "@COMPANY_ID, " & _
                "@BRANCH_ID, " & _
                "@ID, " & _
                "@TRANSH_ID, " & _
                "@PRODDTL_ID, " & _
                "@GLCHART_ID, " & _
                "@ACCOUNT_ID, " & _
                "@SALETYPE_ID, " & _
                "@ENT_DATE, " & _
                "@POST_DATE, " & _
                "@YEAR, " & _
                "@PERIOD, " & _
                "@DESC, " & _
                "@QTY, " & _
                "@QTY_DEL_DOCKET, " & _
                "@QTY_PRE_SOLD, " & _
                "@QTY_LAYBY, " & _
                "@QTY_BACK_ORDER, " & _
                "@QTY_ORDERED, " & _
                "@QTY_RECEIVED, " & _
                "@QTY_CREDITED, " & _
                "@HOURS_WORKED, " & _
                "@USE_PACK_QTY, " & _
                "@PACK_QTY, " & _
                "@ORDERL_ID, " & _
                "@PRE_SOLD_FLAG, " & _
                "@RRP, " & _
                "@UNIT_PRICE, " & _
                "@AMOUNT, " & _
                "@UNIT_COST, " & _
                "@SALES_TAX, " & _
                "@UNIT_TAX_COS, " & _
                "@TAX_CLAIMABLE, " & _
                "@DEPOSIT, " & _
                "@DEPOSIT_AMOUNT, " & _
                "@DEPOSIT_ID, " & _
                "@DEPOSIT_CR_TYPE, " & _
                "@ORIGINAL_INV, " & _
                "@SOURCE, " & _
                "@TYPE, " & _
                "@NOTES, " & _
                "@RO_NOTES, " & _
                "@CR_INV_JOB_CARD, " & _
                "@TAX_DIFFERENCE, " & _
                "@COST_DIFFERENCE, " & _
                "@TAX_ON_CRINV, " & _
                "@VEHICLES_ID, " & _
                "@COST_TYPE, " & _
                "@KIT, " & _
                "@PROMO_REC, " & _
                "@SHIPPING_COST, " & _
                "@DUTY, " & _
                "@FILLED, " & _
                "@PUMP, " & _
                "@STOCKFILE_PRICE, " & _
                "@CONTROL_NUMBER, " & _
                "@GST_TYPE, " & _
                "@FOR_BRANCH, " & _
                "@WRECKTRH_ID, " & _
                "@WRECKTRl_ID, " & _
                "@BO_RECEIVE_ID, " & _
                "@SUBLET_ID, " & _
                "@FORCE_GST, " & _
                "@RECON_REC, " & _
                "@POSITION, " & _
                "@FOREIGN_AMOUNT, " & _
                "@HOLDBACK_AMT, " & _
                "@CLAIM_AMT, " & _
                "@BONUS_AMT, " & _
                "@JOBCODE_ID, " & _
                "@ReconL_ID, " & _
                "@BackOrd_TransL, " & _
                "@SERIAL_NO, " & _
                "@LOYALTY_POINTS, " & _
                "@LOYALTY_ACC_OR_RED, " & _
                "@PARTS_ALLOCATED, " & _
                "@FOR_SVC_CLAIM, " & _
                "@FOR_BILLBACK, " & _
                "@BILLBACK_REASON, " & _
                "@RoyRel_Approv_No, " & _
                "@RoyRel_AgreedAmt, " & _
                "@Unit_Price_Orig, " & _
                "@SYNC_TOKEN, " & _
                "@SYNC_NEW_REC" & _
                ")"

            ' Create INSERT command.
            Using cmdInsert As New SqlClient.SqlCommand(gcstrSqlInsert, scConnection)

                ' Add parameters and set their values.
                With cmdInsert.Parameters
                    ' SqlClient matches parameters to placeholders by name, not position, so the
                    ' order of these Add calls doesn't matter. Every placeholder in the text does
                    ' need an Add with exactly the same name, or the server reports it as not
                    ' supplied.
                    .Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    .Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    .Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    .Add("@ID", SqlDbType.Int).Value = intID
                    .Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                    .Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                    .Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    .Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                    .Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    ' SqlDbType.DateTime covers a narrower range than .NET Date, whose default
                    ' value lies far below that range. An argument left at its default therefore
                    ' fails at execution and is reported through the Catch below.
                    .Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                    .Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                    ' Short and SmallInt are both 16-bit signed types, so any Short value the
                    ' caller passes fits the parameter without conversion or overflow.
                    .Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                    .Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                    ' DESC is the only string argument given a null check here. Nothing becomes
                    ' DBNull so the column stores NULL, while an empty string is not Nothing and
                    ' is stored as an empty string. For example, passing "" leaves the column
                    ' empty but not NULL.
                    If (strDESC Is Nothing) Then
                        .Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        .Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If
                    ' No Precision or Scale is set on these Decimal parameters, so SqlClient takes
                    ' them from each value itself. The server then converts the value to the
                    ' column's declared type, and a value too large for that column fails the
                    ' whole insert rather than being trimmed.
                    .Add("@QTY", SqlDbType.Decimal).Value = decQTY
                    .Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                    .Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                    .Add("@QTY_LAYBY", SqlDbType.Decimal).Value = decQTY_LAYBY
                    .Add("@QTY_BACK_ORDER", SqlDbType.Decimal).Value = decQTY_BACK_ORDER
                    .Add("@QTY_ORDERED", SqlDbType.Decimal).Value = decQTY_ORDERED
                    .Add("@QTY_RECEIVED", SqlDbType.Decimal).Value = decQTY_RECEIVED
                    .Add("@QTY_CREDITED", SqlDbType.Decimal).Value = decQTY_CREDITED
                    .Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
                    ' Char and VarChar parameters get no Size here, so SqlClient sizes them from
                    ' the string passed. For example, "Y" is sent as one character. These string
                    ' arguments, unlike DESC, have no Nothing check, and a parameter whose Value
                    ' is Nothing is treated as not supplied. Callers must therefore pass a real
                    ' string, even an empty one, for each of them.
                    .Add("@USE_PACK_QTY", SqlDbType.Char).Value = strUSE_PACK_QTY
                    .Add("@PACK_QTY", SqlDbType.Int).Value = intPACK_QTY
                    .Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                    .Add("@PRE_SOLD_FLAG", SqlDbType.Char).Value = strPRE_SOLD_FLAG
                    .Add("@RRP", SqlDbType.Decimal).Value = decRRP
                    .Add("@UNIT_PRICE", SqlDbType.Decimal).Value = decUNIT_PRICE
                    .Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                    .Add("@UNIT_COST", SqlDbType.Decimal).Value = decUNIT_COST
                    .Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                    .Add("@UNIT_TAX_COS", SqlDbType.Decimal).Value = decUNIT_TAX_COS
                    .Add("@TAX_CLAIMABLE", SqlDbType.Decimal).Value = decTAX_CLAIMABLE
                    .Add("@DEPOSIT", SqlDbType.Char).Value = strDEPOSIT
                    .Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
                    .Add("@DEPOSIT_ID", SqlDbType.Int).Value = intDEPOSIT_ID
                    .Add("@DEPOSIT_CR_TYPE", SqlDbType.SmallInt).Value = shtDEPOSIT_CR_TYPE
                    .Add("@ORIGINAL_INV", SqlDbType.Int).Value = intORIGINAL_INV
                    ' SOURCE, TYPE, NOTES and RO_NOTES are sent as VarChar, so trailing spaces are
                    ' kept as passed. The Char parameters above and below are fixed-length on the
                    ' wire instead.
                    .Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                    .Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                    .Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                    .Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
                    .Add("@CR_INV_JOB_CARD", SqlDbType.Int).Value = intCR_INV_JOB_CARD
                    .Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
                    .Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
                    .Add("@TAX_ON_CRINV", SqlDbType.Decimal).Value = decTAX_ON_CRINV
                    .Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
                    .Add("@COST_TYPE", SqlDbType.Char).Value = strCOST_TYPE
                    .Add("@KIT", SqlDbType.Int).Value = intKIT
                    .Add("@PROMO_REC", SqlDbType.Int).Value = intPROMO_REC
                    .Add("@SHIPPING_COST", SqlDbType.Decimal).Value = decSHIPPING_COST
                    .Add("@DUTY", SqlDbType.Decimal).Value = decDUTY
                    .Add("@FILLED", SqlDbType.Char).Value = strFILLED
                    .Add("@PUMP", SqlDbType.SmallInt).Value = shtPUMP
                    .Add("@STOCKFILE_PRICE", SqlDbType.Decimal).Value = decSTOCKFILE_PRICE
                    .Add("@CONTROL_NUMBER", SqlDbType.Char).Value = strCONTROL_NUMBER
                    .Add("@GST_TYPE", SqlDbType.Char).Value = strGST_TYPE
                    .Add("@FOR_BRANCH", SqlDbType.Int).Value = intFOR_BRANCH
                    .Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                    .Add("@WRECKTRl_ID", SqlDbType.Int).Value = intWRECKTRl_ID
                    .Add("@BO_RECEIVE_ID", SqlDbType.Int).Value = intBO_RECEIVE_ID
                    .Add("@SUBLET_ID", SqlDbType.Int).Value = intSUBLET_ID
                    .Add("@FORCE_GST", SqlDbType.Char).Value = strFORCE_GST
                    .Add("@RECON_REC", SqlDbType.Int).Value = intRECON_REC
                    .Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                    .Add("@FOREIGN_AMOUNT", SqlDbType.Decimal).Value = decFOREIGN_AMOUNT
                    .Add("@HOLDBACK_AMT", SqlDbType.Decimal).Value = decHOLDBACK_AMT
                    .Add("@CLAIM_AMT", SqlDbType.Decimal).Value = decCLAIM_AMT
                    .Add("@BONUS_AMT", SqlDbType.Decimal).Value = decBONUS_AMT
                    .Add("@JOBCODE_ID", SqlDbType.Int).Value = intJOBCODE_ID
                    .Add("@ReconL_ID", SqlDbType.Int).Value = intReconL_ID
                    .Add("@BackOrd_TransL", SqlDbType.Int).Value = intBackOrd_TransL
                    .Add("@SERIAL_NO", SqlDbType.VarChar).Value = strSERIAL_NO
                    .Add("@LOYALTY_POINTS", SqlDbType.Int).Value = intLOYALTY_POINTS
                    .Add("@LOYALTY_ACC_OR_RED", SqlDbType.Char).Value = strLOYALTY_ACC_OR_RED
                    .Add("@PARTS_ALLOCATED", SqlDbType.Char).Value = strPARTS_ALLOCATED
                    .Add("@FOR_SVC_CLAIM", SqlDbType.Char).Value = strFOR_SVC_CLAIM
                    .Add("@FOR_BILLBACK", SqlDbType.Char).Value = strFOR_BILLBACK
                    .Add("@BILLBACK_REASON", SqlDbType.Char).Value = strBILLBACK_REASON
                    .Add("@RoyRel_Approv_No", SqlDbType.VarChar).Value = strRoyRel_Approv_No
                    .Add("@RoyRel_AgreedAmt", SqlDbType.Decimal).Value = decRoyRel_AgreedAmt
                    .Add("@Unit_Price_Orig", SqlDbType.Decimal).Value = decUnit_Price_Orig
                    ' For a Nullable(Of Integer), Is Nothing is true exactly when it has no value.
                    ' That case is sent as DBNull, so the column stores NULL.
                    If intSYNC_TOKEN Is Nothing Then
                        .Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' Assigning a Nullable that has a value boxes the plain Integer inside it.
                        ' For example, a token of 7 is sent and stored as 7.
                        .Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                    End If
                    ' SYNC_NEW_REC is handled by the same rule but independently of SYNC_TOKEN, so
                    ' one of the two may be stored as NULL while the other holds a number.
                    If intSYNC_NEW_REC Is Nothing Then
                        .Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                    End If
                End With

                ' Execute command.
                cmdInsert.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Don't wrap this exception because it's a normal part of thread processing.
            Throw
        Catch ex As Exception
            ' This handler is reached for every other error raised inside the Try. That includes a
            ' closed connection, a string parameter left as Nothing, a date out of range, a
            ' decimal overflow, and any constraint or conversion error the server reports. The
            ' ThreadAbortException handler above must stay first, because Visual Basic runs the
            ' first Catch whose type matches; otherwise that exception would be wrapped here too.
            ' The new message puts the method and table name in front of the original text, and
            ' the original exception stays reachable as InnerException. By the time this runs, the
            ' Using block has already disposed the command. The row count from ExecuteNonQuery is
            ' discarded, so a normal return with no exception is the only sign that the insert
            ' succeeded.
            Throw New ApplicationException("clsDbTRANSL.Insert: Error inserting record to table ""TRANSL"": " & ex.Message, ex)
        End Try

    End Sub

End Class
