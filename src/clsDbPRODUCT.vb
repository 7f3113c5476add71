' Writes one new row to the SQL Server table PRODUCT from a full set of column values passed as
' arguments, through two Insert overloads that share the same SQL text and parameter mapping. The
' first overload opens and disposes its own connection built from g_strConnectionString. The
' second runs on a SqlConnection the caller supplies and leaves it open, so several calls can
' share one connection. Both bind every value as a typed parameter and run the statement once. Any
' failure except a thread abort is rethrown as an ApplicationException that keeps the original
' error as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Insert"

    ''' <summary> Insert a row to table "PRODUCT" </summary>
    Friend Shared Sub Insert( _
                ByVal intRECNUM As Int32, _
                ByVal intCOMPANY_ID As Int32, _
                ByVal intBRANCH_ID As Int32, _
                ByVal intID As Int32, _
                ByVal intPRODGRP_ID As Int32, _
                ByVal intMATRIXL_ID As Int32, _
                ByVal strITEM_CODE As String, _
                ByVal strBARCODE As String, _
                ByVal intSUPPLIER_ID As Int32, _
                ByVal intSUPERSEDING_ID As Int32, _
                ByVal strDESC As String, _
                ByVal strdesc2 As String, _
                ByVal dtDATE_CREATED As DateTime, _
                ByVal strTYPE As String, _
                ByVal shtALTERNATE_COUNT As Int16, _
                ByVal strUNITS As String, _
                ByVal intPURCH_PACK_QTY As Int32, _
                ByVal intSELL_PACK_QTY As Int32, _
                ByVal intSELL_QTY As Int32, _
                ByVal decDEPOSIT_CHARGE As Decimal, _
                ByVal strTRACK_SERIAL_NO As String, _
                ByVal bytWARRANTY_PERIOD As Byte, _
                ByVal strSHOWROOM_STOCK As String, _
                ByVal decCHARGE_HOURS As Decimal, _
                ByVal decMECHANIC_HOURS As Decimal, _
                ByVal strFIXED_PRICE As String, _
                ByVal strKIT As String, _
                ByVal strjob_type As String, _
                ByVal strCOMMENTS As String, _
                ByVal strRO_COMMENTS As String, _
                ByVal strBUY_IN As String, _
                ByVal strNO_UPDATE_QTY As String, _
                ByVal intFRANCHISE_ID As Int32, _
                ByVal strGST_FREE As String, _
                ByVal decDUTY_PERCENT As Decimal, _
                ByVal strGRADE As String, _
                ByVal strHOLDEN_JOB_CODE As String, _
                ByVal decWEIGHT As Decimal, _
                ByVal strPRINT_NOTE As String, _
                ByVal strPICTURE As String, _
                ByVal strDISMANTLE As String, _
                ByVal strSELL_CATEGORY As String, _
                ByVal strRECONDITIONED As String, _
                ByVal strNO_WEB As String, _
                ByVal strWORD_SEARCH As String, _
                ByVal strBRAND As String, _
                ByVal strIRN As String, _
                ByVal strWAREHOUSE_SUPPLIER As String, _
                ByVal intLOYALTY_PTS_ACC As Int32, _
                ByVal intLOYALTY_PTS_RED As Int32, _
                ByVal decSERVICE_CLAIM As System.Nullable(Of Decimal), _
                ByVal dtDT_LASTUPDATED As DateTime, _
                ByVal strFreightByTruck As String, _
                ByVal strReplenishCode As String, _
                ByVal strOnlineComments As String, _
                ByVal shtWebBookingSeq As Int16, _
                ByVal intLength_mm As Int32, _
                ByVal intSALETYPE_ID As Int32, _
                ByVal strREPCOSKU As String, _
                ByVal strASHDOWNSKU As String, _
                ByVal strSERVER_ERROR As String, _
                ByVal intSYNC_TOKEN As System.Nullable(Of Int32), _
                ByVal intSYNC_NEW_REC As System.Nullable(Of Int32))

        ' Columns and placeholders pair by position, so a column added to the list needs its @name
        ' added at the same place in VALUES and a matching Parameters.Add below. Names are
        ' bracketed because some, such as DESC, are T-SQL reserved words and would not parse bare.
        ' Values never go into this text; they travel only as parameters.
        Dim strSQL As String = "INSERT INTO [PRODUCT] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @PRODGRP_ID, @MATRIXL_ID, @ITEM_CODE, @BARCODE, @SUPPLIER_ID, @SUPERSEDING_ID, @DESC, @desc2, @DATE_CREATED, @TYPE, @ALTERNATE_COUNT, @UNITS, @PURCH_PACK_QTY, @SELL_PACK_QTY, @SELL_QTY, @DEPOSIT_CHARGE, @TRACK_SERIAL_NO, @WARRANTY_PERIOD, @SHOWROOM_STOCK, @CHARGE_HOURS, @MECHANIC_HOURS, @FIXED_PRICE, @KIT, @job_type, @COMMENTS, @RO_COMMENTS, @BUY_IN, @NO_UPDATE_QTY, @FRANCHISE_ID, @GST_FREE, @DUTY_PERCENT, @GRADE, @HOLDEN_JOB_CODE, @WEIGHT, @PRINT_NOTE, @PICTURE, @DISMANTLE, @SELL_CATEGORY, @RECONDITIONED, @NO_WEB, @WORD_SEARCH, @BRAND, @IRN, @WAREHOUSE_SUPPLIER, @LOYALTY_PTS_ACC, @LOYALTY_PTS_RED, @SERVICE_CLAIM, @DT_LASTUPDATED, @FreightByTruck, @ReplenishCode, @OnlineComments, @WebBookingSeq, @Length_mm, @SALETYPE_ID, @REPCOSKU, @ASHDOWNSKU, @SERVER_ERROR, @SYNC_TOKEN, @SYNC_NEW_REC)"

        Try
            ' Each call opens a fresh connection from g_strConnectionString, so this overload
            ' cannot join other work in one unit. With ADO.NET's default pooling, opening and
            ' disposing here reuses a pooled physical connection rather than making a new one each
            ' time.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                ' The command is tied to the connection opened just above, and both Using blocks
                ' dispose in reverse order: the command first, then the connection.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add parameters

                    scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    ' SqlClient binds parameters by name, not by the order they are added. Only
                    ' the spelling of each @name must match its placeholder in strSQL; an
                    ' unmatched name fails at execute time as a missing parameter.
                    scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                    scCommand.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
                    scCommand.Parameters.Add("@MATRIXL_ID", SqlDbType.Int).Value = intMATRIXL_ID

                    ' No Size is given, so SqlClient sizes each string parameter from its value's
                    ' length. A Nothing here, or in any other string argument without the
                    ' DESC-style test, leaves the parameter without a value, and SqlClient reports
                    ' it as not supplied when the command runs. Callers must therefore pass a
                    ' non-Nothing string for these columns.
                    scCommand.Parameters.Add("@ITEM_CODE", SqlDbType.VarChar).Value = strITEM_CODE
                    scCommand.Parameters.Add("@BARCODE", SqlDbType.VarChar).Value = strBARCODE
                    scCommand.Parameters.Add("@SUPPLIER_ID", SqlDbType.Int).Value = intSUPPLIER_ID
                    scCommand.Parameters.Add("@SUPERSEDING_ID", SqlDbType.Int).Value = intSUPERSEDING_ID
                    ' DESC is one of only a few columns whose null input is mapped to DBNull, so
                    ' the row stores NULL for it. An empty string is not treated as null and is
                    ' stored as an empty value.
                    If strDESC Is Nothing Then
                        scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If

                    scCommand.Parameters.Add("@desc2", SqlDbType.VarChar).Value = strdesc2
                    ' SqlDbType.DateTime covers a narrower range than .NET DateTime. An
                    ' uninitialised value such as DateTime.MinValue lies below its lower bound and
                    ' raises an overflow when the parameter is sent, before any row is written.
                    scCommand.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
                    ' For Char parameters the length comes from the value, and SQL Server pads a
                    ' shorter value with spaces to the column's fixed width on insert. For
                    ' example, "Y" stored into a wider char column reads back with trailing
                    ' spaces.
                    scCommand.Parameters.Add("@TYPE", SqlDbType.Char).Value = strTYPE
                    ' Int16 maps exactly onto SmallInt, so every value the argument can hold is
                    ' valid for the parameter.
                    scCommand.Parameters.Add("@ALTERNATE_COUNT", SqlDbType.SmallInt).Value = shtALTERNATE_COUNT
                    scCommand.Parameters.Add("@UNITS", SqlDbType.Char).Value = strUNITS
                    scCommand.Parameters.Add("@PURCH_PACK_QTY", SqlDbType.Int).Value = intPURCH_PACK_QTY
                    scCommand.Parameters.Add("@SELL_PACK_QTY", SqlDbType.Int).Value = intSELL_PACK_QTY
                    scCommand.Parameters.Add("@SELL_QTY", SqlDbType.Int).Value = intSELL_QTY
                    ' No Precision or Scale is set, so SqlClient derives them from the value. The
                    ' server then converts to the column's declared scale, rounding or raising an
                    ' error if the integer part does not fit.
                    scCommand.Parameters.Add("@DEPOSIT_CHARGE", SqlDbType.Decimal).Value = decDEPOSIT_CHARGE
                    scCommand.Parameters.Add("@TRACK_SERIAL_NO", SqlDbType.Char).Value = strTRACK_SERIAL_NO
                    ' A Byte covers exactly the TinyInt range of 0 to 255, so this value cannot
                    ' overflow the parameter.
                    scCommand.Parameters.Add("@WARRANTY_PERIOD", SqlDbType.TinyInt).Value = bytWARRANTY_PERIOD
                    scCommand.Parameters.Add("@SHOWROOM_STOCK", SqlDbType.Char).Value = strSHOWROOM_STOCK
                    scCommand.Parameters.Add("@CHARGE_HOURS", SqlDbType.Decimal).Value = decCHARGE_HOURS
                    scCommand.Parameters.Add("@MECHANIC_HOURS", SqlDbType.Decimal).Value = decMECHANIC_HOURS
                    scCommand.Parameters.Add("@FIXED_PRICE", SqlDbType.Char).Value = strFIXED_PRICE
                    scCommand.Parameters.Add("@KIT", SqlDbType.Char).Value = strKIT
                    scCommand.Parameters.Add("@job_type", SqlDbType.Char).Value = strjob_type
                    scCommand.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
                    scCommand.Parameters.Add("@RO_COMMENTS", SqlDbType.VarChar).Value = strRO_COMMENTS
                    scCommand.Parameters.Add("@BUY_IN", SqlDbType.Char).Value = strBUY_IN
                    scCommand.Parameters.Add("@NO_UPDATE_QTY", SqlDbType.Char).Value = strNO_UPDATE_QTY
                    scCommand.Parameters.Add("@FRANCHISE_ID", SqlDbType.Int).Value = intFRANCHISE_ID
                    scCommand.Parameters.Add("@GST_FREE", SqlDbType.Char).Value = strGST_FREE
                    scCommand.Parameters.Add("@DUTY_PERCENT", SqlDbType.Decimal).Value = decDUTY_PERCENT
                    scCommand.Parameters.Add("@GRADE", SqlDbType.Char).Value = strGRADE
                    scCommand.Parameters.Add("@HOLDEN_JOB_CODE", SqlDbType.VarChar).Value = strHOLDEN_JOB_CODE
                    scCommand.Parameters.Add("@WEIGHT", SqlDbType.Decimal).Value = decWEIGHT
                    scCommand.Parameters.Add("@PRINT_NOTE", SqlDbType.Char).Value = strPRINT_NOTE
                    scCommand.Parameters.Add("@PICTURE", SqlDbType.Char).Value = strPICTURE
                    scCommand.Parameters.Add("@DISMANTLE", SqlDbType.Char).Value = strDISMANTLE
                    scCommand.Parameters.Add("@SELL_CATEGORY", SqlDbType.Char).Value = strSELL_CATEGORY
                    scCommand.Parameters.Add("@RECONDITIONED", SqlDbType.Char).Value = strRECONDITIONED
                    scCommand.Parameters.Add("@NO_WEB", SqlDbType.Char).Value = strNO_WEB
                    scCommand.Parameters.Add("@WORD_SEARCH", SqlDbType.VarChar).Value = strWORD_SEARCH
                    scCommand.Parameters.Add("@BRAND", SqlDbType.VarChar).Value = strBRAND
                    scCommand.Parameters.Add("@IRN", SqlDbType.VarChar).Value = strIRN
                    scCommand.Parameters.Add("@WAREHOUSE_SUPPLIER", SqlDbType.Char).Value = strWAREHOUSE_SUPPLIER
                    scCommand.Parameters.Add("@LOYALTY_PTS_ACC", SqlDbType.Int).Value = intLOYALTY_PTS_ACC
                    scCommand.Parameters.Add("@LOYALTY_PTS_RED", SqlDbType.Int).Value = intLOYALTY_PTS_RED
                    ' When HasValue is true, assigning the Nullable boxes just the inner Decimal,
                    ' so the parameter receives an ordinary decimal. When it is false, DBNull is
                    ' written so the column stores NULL instead of zero.
                    If decSERVICE_CLAIM.HasValue Then
                        scCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = decSERVICE_CLAIM
                    Else
                        scCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = DBNull.Value
                    End If
                    ' The last-updated stamp is whatever the caller passes. Neither this method
                    ' nor the SQL text sets it from the server clock.
                    scCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                    scCommand.Parameters.Add("@FreightByTruck", SqlDbType.Char).Value = strFreightByTruck
                    scCommand.Parameters.Add("@ReplenishCode", SqlDbType.Char).Value = strReplenishCode
                    scCommand.Parameters.Add("@OnlineComments", SqlDbType.VarChar).Value = strOnlineComments
                    scCommand.Parameters.Add("@WebBookingSeq", SqlDbType.SmallInt).Value = shtWebBookingSeq
                    scCommand.Parameters.Add("@Length_mm", SqlDbType.Int).Value = intLength_mm
                    scCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    scCommand.Parameters.Add("@REPCOSKU", SqlDbType.VarChar).Value = strREPCOSKU
                    scCommand.Parameters.Add("@ASHDOWNSKU", SqlDbType.VarChar).Value = strASHDOWNSKU
                    scCommand.Parameters.Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR
                    ' SYNC_TOKEN and SYNC_NEW_REC follow the same rule as SERVICE_CLAIM: no value
                    ' means NULL in the row, while 0 is stored as the number 0.
                    If intSYNC_TOKEN.HasValue Then
                        scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                    Else
                        scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                    End If
                    If intSYNC_NEW_REC.HasValue Then
                        scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                    Else
                        scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                    End If

                    ' The rows-affected count returned here is discarded, so the method signals
                    ' success only by returning normally. Constraint failures such as a duplicate
                    ' key come back as a SqlException and are wrapped by the general Catch below.
                    scCommand.ExecuteNonQuery()

                End Using
                ' On success the connection is closed here. If an exception skips this line, the
                ' Dispose at End Using still closes it, so the pooled connection is released
                ' either way.
                scConnection.Close()
            End Using

        Catch oExcept As Threading.ThreadAbortException
            ' This clause comes before the general one so that a thread abort propagates
            ' unchanged, with its original stack, instead of being wrapped in an
            ' ApplicationException. VB tests Catch clauses in order, so swapping the two would
            ' change this.
            Throw

        Catch oExcept As Exception
            ' Every other failure, including connection, parameter and server errors, is rethrown
            ' with the method name and table in the message. The original exception stays as
            ' InnerException, so callers can still inspect the SqlException number.
            Throw New ApplicationException("clsDbPRODUCT.Insert: Error inserting record to table ""PRODUCT"": " & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary> Insert a row to table "PRODUCT" </summary>
    Friend Shared Sub Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal intRECNUM As Int32, _
                ByVal intCOMPANY_ID As Int32, _
                ByVal intBRANCH_ID As Int32, _
                ByVal intID As Int32, _
                ByVal intPRODGRP_ID As Int32, _
                ByVal intMATRIXL_ID As Int32, _
                ByVal strITEM_CODE As String, _
                ByVal strBARCODE As String, _
                ByVal intSUPPLIER_ID As Int32, _
                ByVal intSUPERSEDING_ID As Int32, _
                ByVal strDESC As String, _
                ByVal strdesc2 As String, _
                ByVal dtDATE_CREATED As DateTime, _
                ByVal strTYPE As String, _
                ByVal shtALTERNATE_COUNT As Int16, _
                ByVal strUNITS As String, _
                ByVal intPURCH_PACK_QTY As Int32, _
                ByVal intSELL_PACK_QTY As Int32, _
                ByVal intSELL_QTY As Int32, _
                ByVal decDEPOSIT_CHARGE As Decimal, _
                ByVal strTRACK_SERIAL_NO As String, _
                ByVal bytWARRANTY_PERIOD As Byte, _
                ByVal strSHOWROOM_STOCK As String, _
                ByVal decCHARGE_HOURS As Decimal, _
                ByVal decMECHANIC_HOURS As Decimal, _
                ByVal strFIXED_PRICE As String, _
                ByVal strKIT As String, _
                ByVal strjob_type As String, _
                ByVal strCOMMENTS As String, _
                ByVal strRO_COMMENTS As String, _
                ByVal strBUY_IN As String, _
                ByVal strNO_UPDATE_QTY As String, _
                ByVal intFRANCHISE_ID As Int32, _
                ByVal strGST_FREE As String, _
                ByVal decDUTY_PERCENT As Decimal, _
                ByVal strGRADE As String, _
                ByVal strHOLDEN_JOB_CODE As String, _
                ByVal decWEIGHT As Decimal, _
                ByVal strPRINT_NOTE As String, _
                ByVal strPICTURE As String, _
                ByVal strDISMANTLE As String, _
                ByVal strSELL_CATEGORY As String, _
                ByVal strRECONDITIONED As String, _
                ByVal strNO_WEB As String, _
                ByVal strWORD_SEARCH As String, _
                ByVal strBRAND As String, _
                ByVal strIRN As String, _
                ByVal strWAREHOUSE_SUPPLIER As String, _
                ByVal intLOYALTY_PTS_ACC As Int32, _
                ByVal intLOYALTY_PTS_RED As Int32, _
                ByVal decSERVICE_CLAIM As System.Nullable(Of Decimal), _
                ByVal dtDT_LASTUPDATED As DateTime, _
                ByVal strFreightByTruck As String, _
                ByVal strReplenishCode As String, _
                ByVal strOnlineComments As String, _
                ByVal shtWebBookingSeq As Int16, _
                ByVal intLength_mm As Int32, _
                ByVal intSALETYPE_ID As Int32, _
                ByVal strREPCOSKU As String, _
                ByVal strASHDOWNSKU As String, _
                ByVal strSERVER_ERROR As String, _
                ByVal intSYNC_TOKEN As System.Nullable(Of Int32), _
                ByVal intSYNC_NEW_REC As System.Nullable(Of Int32))

        ' This text must stay identical to the one in the other overload. A column changed in only
        ' one place makes the two overloads write different rows for the same arguments.
        Dim strSQL As String = "INSERT INTO [PRODUCT] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @PRODGRP_ID, @MATRIXL_ID, @ITEM_CODE, @BARCODE, @SUPPLIER_ID, @SUPERSEDING_ID, @DESC, @desc2, @DATE_CREATED, @TYPE, @ALTERNATE_COUNT, @UNITS, @PURCH_PACK_QTY, @SELL_PACK_QTY, @SELL_QTY, @DEPOSIT_CHARGE, @TRACK_SERIAL_NO, @WARRANTY_PERIOD, @SHOWROOM_STOCK, @CHARGE_HOURS, @MECHANIC_HOURS, @FIXED_PRICE, @KIT, @job_type, @COMMENTS, @RO_COMMENTS, @BUY_IN, @NO_UPDATE_QTY, @FRANCHISE_ID, @GST_FREE, @DUTY_PERCENT, @GRADE, @HOLDEN_JOB_CODE, @WEIGHT, @PRINT_NOTE, @PICTURE, @DISMANTLE, @SELL_CATEGORY, @RECONDITIONED, @NO_WEB, @WORD_SEARCH, @BRAND, @IRN, @WAREHOUSE_SUPPLIER, @LOYALTY_PTS_ACC, @LOYALTY_PTS_RED, @SERVICE_CLAIM, @DT_LASTUPDATED, @FreightByTruck, @ReplenishCode, @OnlineComments, @WebBookingSeq, @Length_mm, @SALETYPE_ID, @REPCOSKU, @ASHDOWNSKU, @SERVER_ERROR, @SYNC_TOKEN, @SYNC_NEW_REC)"

        Try
            ' The caller owns scConnection and must have opened it before calling, because nothing
            ' here opens it. Only the command is disposed; the connection stays open for the
            ' caller's next use.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' Add parameters

                scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                ' The parameter list repeats the other overload step for step, so any new column
                ' needs its Add in both methods and in the argument list of both.
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
                scCommand.Parameters.Add("@MATRIXL_ID", SqlDbType.Int).Value = intMATRIXL_ID

                ' As in the other overload, a Nothing string here has no DBNull fallback, so the
                ' call fails at execute time rather than storing NULL.
                scCommand.Parameters.Add("@ITEM_CODE", SqlDbType.VarChar).Value = strITEM_CODE
                scCommand.Parameters.Add("@BARCODE", SqlDbType.VarChar).Value = strBARCODE
                scCommand.Parameters.Add("@SUPPLIER_ID", SqlDbType.Int).Value = intSUPPLIER_ID
                scCommand.Parameters.Add("@SUPERSEDING_ID", SqlDbType.Int).Value = intSUPERSEDING_ID
                ' Same null rule as the other overload: a missing description becomes NULL, and an
                ' empty string is stored as given.
                If strDESC Is Nothing Then
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If

                scCommand.Parameters.Add("@desc2", SqlDbType.VarChar).Value = strdesc2
                ' The same DateTime range limit applies here. An out-of-range date fails before
                ' the statement reaches the server and leaves the caller's connection open.
                scCommand.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
                scCommand.Parameters.Add("@TYPE", SqlDbType.Char).Value = strTYPE
                scCommand.Parameters.Add("@ALTERNATE_COUNT", SqlDbType.SmallInt).Value = shtALTERNATE_COUNT
                scCommand.Parameters.Add("@UNITS", SqlDbType.Char).Value = strUNITS
                scCommand.Parameters.Add("@PURCH_PACK_QTY", SqlDbType.Int).Value = intPURCH_PACK_QTY
                scCommand.Parameters.Add("@SELL_PACK_QTY", SqlDbType.Int).Value = intSELL_PACK_QTY
                scCommand.Parameters.Add("@SELL_QTY", SqlDbType.Int).Value = intSELL_QTY
                ' Decimal precision and scale are inferred from each value, so two calls can send
                ' the same column with different parameter shapes. The server converts each one to
                ' the column's type.
                scCommand.Parameters.Add("@DEPOSIT_CHARGE", SqlDbType.Decimal).Value = decDEPOSIT_CHARGE
                scCommand.Parameters.Add("@TRACK_SERIAL_NO", SqlDbType.Char).Value = strTRACK_SERIAL_NO
                scCommand.Parameters.Add("@WARRANTY_PERIOD", SqlDbType.TinyInt).Value = bytWARRANTY_PERIOD
                scCommand.Parameters.Add("@SHOWROOM_STOCK", SqlDbType.Char).Value = strSHOWROOM_STOCK
                scCommand.Parameters.Add("@CHARGE_HOURS", SqlDbType.Decimal).Value = decCHARGE_HOURS
                scCommand.Parameters.Add("@MECHANIC_HOURS", SqlDbType.Decimal).Value = decMECHANIC_HOURS
                scCommand.Parameters.Add("@FIXED_PRICE", SqlDbType.Char).Value = strFIXED_PRICE
                scCommand.Parameters.Add("@KIT", SqlDbType.Char).Value = strKIT
                scCommand.Parameters.Add("@job_type", SqlDbType.Char).Value = strjob_type
                scCommand.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
                scCommand.Parameters.Add("@RO_COMMENTS", SqlDbType.VarChar).Value = strRO_COMMENTS
                scCommand.Parameters.Add("@BUY_IN", SqlDbType.Char).Value = strBUY_IN
                scCommand.Parameters.Add("@NO_UPDATE_QTY", SqlDbType.Char).Value = strNO_UPDATE_QTY
                scCommand.Parameters.Add("@FRANCHISE_ID", SqlDbType.Int).Value = intFRANCHISE_ID
                scCommand.Parameters.Add("@GST_FREE", SqlDbType.Char).Value = strGST_FREE
                scCommand.Parameters.Add("@DUTY_PERCENT", SqlDbType.Decimal).Value = decDUTY_PERCENT
                scCommand.Parameters.Add("@GRADE", SqlDbType.Char).Value = strGRADE
                scCommand.Parameters.Add("@HOLDEN_JOB_CODE", SqlDbType.VarChar).Value = strHOLDEN_JOB_CODE
                scCommand.Parameters.Add("@WEIGHT", SqlDbType.Decimal).Value = decWEIGHT
                scCommand.Parameters.Add("@PRINT_NOTE", SqlDbType.Char).Value = strPRINT_NOTE
                scCommand.Parameters.Add("@PICTURE", SqlDbType.Char).Value = strPICTURE
                scCommand.Parameters.Add("@DISMANTLE", SqlDbType.Char).Value = strDISMANTLE
                scCommand.Parameters.Add("@SELL_CATEGORY", SqlDbType.Char).Value = strSELL_CATEGORY
                scCommand.Parameters.Add("@RECONDITIONED", SqlDbType.Char).Value = strRECONDITIONED
                scCommand.Parameters.Add("@NO_WEB", SqlDbType.Char).Value = strNO_WEB
                scCommand.Parameters.Add("@WORD_SEARCH", SqlDbType.VarChar).Value = strWORD_SEARCH
                scCommand.Parameters.Add("@BRAND", SqlDbType.VarChar).Value = strBRAND
                scCommand.Parameters.Add("@IRN", SqlDbType.VarChar).Value = strIRN
                scCommand.Parameters.Add("@WAREHOUSE_SUPPLIER", SqlDbType.Char).Value = strWAREHOUSE_SUPPLIER
                scCommand.Parameters.Add("@LOYALTY_PTS_ACC", SqlDbType.Int).Value = intLOYALTY_PTS_ACC
                scCommand.Parameters.Add("@LOYALTY_PTS_RED", SqlDbType.Int).Value = intLOYALTY_PTS_RED
                ' Null handling here matches the other overload: only SERVICE_CLAIM, DESC,
                ' SYNC_TOKEN and SYNC_NEW_REC can be left empty to store NULL.
                If decSERVICE_CLAIM.HasValue Then
                    scCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = decSERVICE_CLAIM
                Else
                    scCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = DBNull.Value
                End If
                scCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                scCommand.Parameters.Add("@FreightByTruck", SqlDbType.Char).Value = strFreightByTruck
                scCommand.Parameters.Add("@ReplenishCode", SqlDbType.Char).Value = strReplenishCode
                scCommand.Parameters.Add("@OnlineComments", SqlDbType.VarChar).Value = strOnlineComments
                scCommand.Parameters.Add("@WebBookingSeq", SqlDbType.SmallInt).Value = shtWebBookingSeq
                scCommand.Parameters.Add("@Length_mm", SqlDbType.Int).Value = intLength_mm
                scCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                scCommand.Parameters.Add("@REPCOSKU", SqlDbType.VarChar).Value = strREPCOSKU
                scCommand.Parameters.Add("@ASHDOWNSKU", SqlDbType.VarChar).Value = strASHDOWNSKU
                scCommand.Parameters.Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR
                ' A token of 0 is stored as 0, not as NULL; only a Nullable without a value
                ' produces NULL.
                If intSYNC_TOKEN.HasValue Then
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                Else
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                End If
                If intSYNC_NEW_REC.HasValue Then
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                Else
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                End If

                ' The statement runs on the caller's connection and the rows-affected count is
                ' discarded. After it returns, the connection is left open for the caller to
                ' reuse.
                scCommand.ExecuteNonQuery()

            End Using

        Catch oExcept As Threading.ThreadAbortException
            ' A thread abort passes straight through unwrapped, and the caller's connection is not
            ' closed on this path.
            Throw

        Catch oExcept As Exception
            ' Failures are wrapped exactly as in the other overload, with the same message, so
            ' callers cannot tell from the text which overload raised it. The caller's connection
            ' is not closed here; closing it remains the caller's job.
            Throw New ApplicationException("clsDbPRODUCT.Insert: Error inserting record to table ""PRODUCT"": " & oExcept.Message, oExcept)

        End Try

    End Sub

#End Region


End Class
