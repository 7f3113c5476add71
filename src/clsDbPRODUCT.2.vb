' Writes rows of the PRODUCT table through two shared methods, Insert and Update, each taking one
' argument per column and binding it to a named SQL parameter. Insert runs on the connection and
' transaction the caller passes in, so when a transaction is given its row commits or rolls back
' with the caller's other work. Update opens and closes its own connection from the module-level
' connection string, so it commits on its own, independent of any transaction. Both methods send
' DESC, SERVICE_CLAIM, SYNC_TOKEN and SYNC_NEW_REC as database NULL when they are empty, and bind
' every other argument as given. Any failure other than a thread abort is rethrown as an
' ApplicationException naming the method and table, with the original exception kept as the inner
' exception.
Partial Friend NotInheritable Class clsDbPRODUCT

#Region " Table Insert Method "

  ''' <summary>
  ''' Adds one PRODUCT row whose column values, RECNUM included, all come from the arguments;
  ''' nothing is generated or returned here. The caller owns the connection and must have opened it
  ''' already. If the connection has a transaction pending, stTransaction must be that same
  ''' transaction, because SqlClient refuses to run a command on such a connection without it.
  ''' Passing Nothing runs the insert in autocommit mode. A duplicate key or violated constraint
  ''' surfaces as the wrapped ApplicationException, and rolling back is left to the caller.
  ''' </summary>
  Friend Shared Sub Insert( _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ByVal intRECNUM As Integer, _
      ByVal intCOMPANY_ID As Integer, _
      ByVal intBRANCH_ID As Integer, _
      ByVal intID As Integer, _
      ByVal intPRODGRP_ID As Integer, _
      ByVal intMATRIXL_ID As Integer, _
      ByVal strITEM_CODE As String, _
      ByVal strBARCODE As String, _
      ByVal intSUPPLIER_ID As Integer, _
      ByVal intSUPERSEDING_ID As Integer, _
      ByVal strDESC As String, _
      ByVal strdesc2 As String, _
      ByVal dtDATE_CREATED As Date, _
      ByVal strTYPE As String, _
      ByVal shtALTERNATE_COUNT As Short, _
      ByVal strUNITS As String, _
      ByVal intPURCH_PACK_QTY As Integer, _
      ByVal intSELL_PACK_QTY As Integer, _
      ByVal intSELL_QTY As Integer, _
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
      ByVal intFRANCHISE_ID As Integer, _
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
      ByVal intLOYALTY_PTS_ACC As Integer, _
      ByVal intLOYALTY_PTS_RED As Integer, _
      ByVal decSERVICE_CLAIM As Nullable(Of Decimal), _
      ByVal dtDT_LASTUPDATED As Date, _
      ByVal strFreightByTruck As String, _
      ByVal strReplenishCode As String, _
      ByVal strOnlineComments As String, _
      ByVal shtWebBookingSeq As Short, _
      ByVal intLength_mm As Integer, _
      ByVal intSALETYPE_ID As Integer, _
      ByVal strREPCOSKU As String, _
      ByVal strASHDOWNSKU As String, _
      ByVal strSERVER_ERROR As String, _
      ByVal intSYNC_TOKEN As Nullable(Of Integer), _
      ByVal intSYNC_NEW_REC As Nullable(Of Integer))
    ' The statement text is fixed and every value travels as a named parameter, so quotes or
    ' brackets inside descriptions or comments are stored literally and never become part of the
    ' SQL. The command's Using block disposes it before any Catch runs, while the connection stays
    ' open for the caller.
    Try
      'Get the Insert SQL statement with parameters
      Dim strSQL As String = "INSERT INTO [PRODUCT] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [PRODGRP_ID], [MATRIXL_ID], [ITEM_CODE], [BARCODE], [SUPPLIER_ID], [SUPERSEDING_ID], [DESC], [desc2], [DATE_CREATED], [TYPE], [ALTERNATE_COUNT], [UNITS], [PURCH_PACK_QTY], [SELL_PACK_QTY], [SELL_QTY], [DEPOSIT_CHARGE], [TRACK_SERIAL_NO], [WARRANTY_PERIOD], [SHOWROOM_STOCK], [CHARGE_HOURS], [MECHANIC_HOURS], [FIXED_PRICE], [KIT], [job_type], [COMMENTS], [RO_COMMENTS], [BUY_IN], [NO_UPDATE_QTY], [FRANCHISE_ID], [GST_FREE], [DUTY_PERCENT], [GRADE], [HOLDEN_JOB_CODE], [WEIGHT], [PRINT_NOTE], [PICTURE], [DISMANTLE], [SELL_CATEGORY], [RECONDITIONED], [NO_WEB], [WORD_SEARCH], [BRAND], [IRN], [WAREHOUSE_SUPPLIER], [LOYALTY_PTS_ACC], [LOYALTY_PTS_RED], [SERVICE_CLAIM], [DT_LASTUPDATED], [FreightByTruck], [ReplenishCode], [OnlineComments], [WebBookingSeq], [Length_mm], [SALETYPE_ID], [REPCOSKU], [ASHDOWNSKU], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC]) " & _
        "VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @PRODGRP_ID, @MATRIXL_ID, @ITEM_CODE, @BARCODE, @SUPPLIER_ID, @SUPERSEDING_ID, @DESC, @desc2, @DATE_CREATED, @TYPE, @ALTERNATE_COUNT, @UNITS, @PURCH_PACK_QTY, @SELL_PACK_QTY, @SELL_QTY, @DEPOSIT_CHARGE, @TRACK_SERIAL_NO, @WARRANTY_PERIOD, @SHOWROOM_STOCK, @CHARGE_HOURS, @MECHANIC_HOURS, @FIXED_PRICE, @KIT, @job_type, @COMMENTS, @RO_COMMENTS, @BUY_IN, @NO_UPDATE_QTY, @FRANCHISE_ID, @GST_FREE, @DUTY_PERCENT, @GRADE, @HOLDEN_JOB_CODE, @WEIGHT, @PRINT_NOTE, @PICTURE, @DISMANTLE, @SELL_CATEGORY, @RECONDITIONED, @NO_WEB, @WORD_SEARCH, @BRAND, @IRN, @WAREHOUSE_SUPPLIER, @LOYALTY_PTS_ACC, @LOYALTY_PTS_RED, @SERVICE_CLAIM, @DT_LASTUPDATED, @FreightByTruck, @ReplenishCode, @OnlineComments, @WebBookingSeq, @Length_mm, @SALETYPE_ID, @REPCOSKU, @ASHDOWNSKU, @SERVER_ERROR, @SYNC_TOKEN, @SYNC_NEW_REC)"
      'Create a new SqlCommand object 
      Using cmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

        'Add the parameters
        cmCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
        ' SqlClient matches parameters by name, not by position, so these Add calls need not
        ' follow the column order of the statement. What matters is that each @name in the SQL is
        ' added exactly once, spelled the same way.
        cmCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
        cmCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
        cmCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
        cmCommand.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
        cmCommand.Parameters.Add("@MATRIXL_ID", SqlDbType.Int).Value = intMATRIXL_ID
        ' String parameters are added with a type but no size, so the size sent follows the length
        ' of the value passed. Whether an over-long value is cut or rejected is decided by the
        ' column, not by this code.
        cmCommand.Parameters.Add("@ITEM_CODE", SqlDbType.VarChar).Value = strITEM_CODE
        cmCommand.Parameters.Add("@BARCODE", SqlDbType.VarChar).Value = strBARCODE
        cmCommand.Parameters.Add("@SUPPLIER_ID", SqlDbType.Int).Value = intSUPPLIER_ID
        cmCommand.Parameters.Add("@SUPERSEDING_ID", SqlDbType.Int).Value = intSUPERSEDING_ID
        ' DESC is the only string guarded against Nothing: a Nothing argument is sent as DBNull,
        ' so the column receives NULL. Without this guard, SqlClient treats a parameter whose
        ' Value is Nothing as not supplied, and the whole statement fails.
        If strDESC Is Nothing Then
          cmCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
        End If
        ' desc2 and every later string argument have no such guard, so callers must pass a
        ' non-Nothing string for each of them. A Nothing here makes ExecuteNonQuery fail with a
        ' missing-parameter error, which reaches the caller as the wrapped ApplicationException.
        cmCommand.Parameters.Add("@desc2", SqlDbType.VarChar).Value = strdesc2
        ' Dates are bound as SqlDbType.DateTime, whose lower bound lies far above Visual Basic's
        ' default Date value. An unset Date passed here is therefore rejected on execution rather
        ' than stored.
        cmCommand.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
        cmCommand.Parameters.Add("@TYPE", SqlDbType.Char).Value = strTYPE
        ' Short and SmallInt share the range -32768 to 32767, so any Short argument binds without
        ' overflow. The same holds for the Byte warranty period and TinyInt (0 to 255) further
        ' down.
        cmCommand.Parameters.Add("@ALTERNATE_COUNT", SqlDbType.SmallInt).Value = shtALTERNATE_COUNT
        cmCommand.Parameters.Add("@UNITS", SqlDbType.Char).Value = strUNITS
        cmCommand.Parameters.Add("@PURCH_PACK_QTY", SqlDbType.Int).Value = intPURCH_PACK_QTY
        cmCommand.Parameters.Add("@SELL_PACK_QTY", SqlDbType.Int).Value = intSELL_PACK_QTY
        cmCommand.Parameters.Add("@SELL_QTY", SqlDbType.Int).Value = intSELL_QTY
        ' Decimal parameters are added without precision or scale, so both are inferred from each
        ' value. A value with more integer digits than the column allows fails on execution; for
        ' example, 123456.78 cannot go into a column that holds only four digits before the point.
        cmCommand.Parameters.Add("@DEPOSIT_CHARGE", SqlDbType.Decimal).Value = decDEPOSIT_CHARGE
        cmCommand.Parameters.Add("@TRACK_SERIAL_NO", SqlDbType.Char).Value = strTRACK_SERIAL_NO
        cmCommand.Parameters.Add("@WARRANTY_PERIOD", SqlDbType.TinyInt).Value = bytWARRANTY_PERIOD
        cmCommand.Parameters.Add("@SHOWROOM_STOCK", SqlDbType.Char).Value = strSHOWROOM_STOCK
        cmCommand.Parameters.Add("@CHARGE_HOURS", SqlDbType.Decimal).Value = decCHARGE_HOURS
        cmCommand.Parameters.Add("@MECHANIC_HOURS", SqlDbType.Decimal).Value = decMECHANIC_HOURS
        cmCommand.Parameters.Add("@FIXED_PRICE", SqlDbType.Char).Value = strFIXED_PRICE
        cmCommand.Parameters.Add("@KIT", SqlDbType.Char).Value = strKIT
        cmCommand.Parameters.Add("@job_type", SqlDbType.Char).Value = strjob_type
        cmCommand.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
        cmCommand.Parameters.Add("@RO_COMMENTS", SqlDbType.VarChar).Value = strRO_COMMENTS
        cmCommand.Parameters.Add("@BUY_IN", SqlDbType.Char).Value = strBUY_IN
        cmCommand.Parameters.Add("@NO_UPDATE_QTY", SqlDbType.Char).Value = strNO_UPDATE_QTY
        cmCommand.Parameters.Add("@FRANCHISE_ID", SqlDbType.Int).Value = intFRANCHISE_ID
        cmCommand.Parameters.Add("@GST_FREE", SqlDbType.Char).Value = strGST_FREE
        cmCommand.Parameters.Add("@DUTY_PERCENT", SqlDbType.Decimal).Value = decDUTY_PERCENT
        cmCommand.Parameters.Add("@GRADE", SqlDbType.Char).Value = strGRADE
        cmCommand.Parameters.Add("@HOLDEN_JOB_CODE", SqlDbType.VarChar).Value = strHOLDEN_JOB_CODE
        cmCommand.Parameters.Add("@WEIGHT", SqlDbType.Decimal).Value = decWEIGHT
        cmCommand.Parameters.Add("@PRINT_NOTE", SqlDbType.Char).Value = strPRINT_NOTE
        cmCommand.Parameters.Add("@PICTURE", SqlDbType.Char).Value = strPICTURE
        cmCommand.Parameters.Add("@DISMANTLE", SqlDbType.Char).Value = strDISMANTLE
        cmCommand.Parameters.Add("@SELL_CATEGORY", SqlDbType.Char).Value = strSELL_CATEGORY
        cmCommand.Parameters.Add("@RECONDITIONED", SqlDbType.Char).Value = strRECONDITIONED
        cmCommand.Parameters.Add("@NO_WEB", SqlDbType.Char).Value = strNO_WEB
        cmCommand.Parameters.Add("@WORD_SEARCH", SqlDbType.VarChar).Value = strWORD_SEARCH
        cmCommand.Parameters.Add("@BRAND", SqlDbType.VarChar).Value = strBRAND
        cmCommand.Parameters.Add("@IRN", SqlDbType.VarChar).Value = strIRN
        cmCommand.Parameters.Add("@WAREHOUSE_SUPPLIER", SqlDbType.Char).Value = strWAREHOUSE_SUPPLIER
        cmCommand.Parameters.Add("@LOYALTY_PTS_ACC", SqlDbType.Int).Value = intLOYALTY_PTS_ACC
        cmCommand.Parameters.Add("@LOYALTY_PTS_RED", SqlDbType.Int).Value = intLOYALTY_PTS_RED
        ' An empty Nullable goes in as DBNull, while one holding a value is boxed as its plain
        ' Decimal. For example, Nothing gives NULL and 12.5D gives 12.5.
        If decSERVICE_CLAIM.HasValue = False Then
          cmCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = decSERVICE_CLAIM
        End If
        cmCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
        cmCommand.Parameters.Add("@FreightByTruck", SqlDbType.Char).Value = strFreightByTruck
        cmCommand.Parameters.Add("@ReplenishCode", SqlDbType.Char).Value = strReplenishCode
        cmCommand.Parameters.Add("@OnlineComments", SqlDbType.VarChar).Value = strOnlineComments
        cmCommand.Parameters.Add("@WebBookingSeq", SqlDbType.SmallInt).Value = shtWebBookingSeq
        cmCommand.Parameters.Add("@Length_mm", SqlDbType.Int).Value = intLength_mm
        cmCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
        cmCommand.Parameters.Add("@REPCOSKU", SqlDbType.VarChar).Value = strREPCOSKU
        cmCommand.Parameters.Add("@ASHDOWNSKU", SqlDbType.VarChar).Value = strASHDOWNSKU
        cmCommand.Parameters.Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR
        ' The two sync fields follow the same rule as SERVICE_CLAIM, so either can be written as
        ' NULL. Every other integer column always receives a number, since an Integer argument
        ' given as Nothing arrives as 0.
        If intSYNC_TOKEN.HasValue = False Then
          cmCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
        End If
        If intSYNC_NEW_REC.HasValue = False Then
          cmCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
        End If

        'Execute the command
        cmCommand.ExecuteNonQuery()

      End Using 'cmCommand As New SqlCommand(...

    Catch Ex As Threading.ThreadAbortException
      ' A ThreadAbortException is rethrown unchanged instead of being wrapped, so callers further
      ' up still see the abort as such.
      Throw
    Catch Ex As Exception
      ' Every other error, from a closed connection to a constraint violation, becomes an
      ' ApplicationException. Its message starts with the method and table name, followed by the
      ' original message. The original exception is kept as InnerException, so details such as SQL
      ' error numbers stay reachable.
      Throw New ApplicationException("clsDbPRODUCT.Insert: Error inserting record to table ""PRODUCT"": " & Ex.Message, Ex)
    End Try
  End Sub

#End Region

#Region " Table Update Method "

  ''' <summary>
  ''' Overwrites every column except RECNUM of the PRODUCT row whose RECNUM equals intRECNUM, so
  ''' callers must pass the current value of each column they do not mean to change. Unlike Insert,
  ''' it takes no connection or transaction and opens its own connection. The update therefore
  ''' commits on its own and cannot be rolled back with a caller's transaction, and it may wait on
  ''' locks that transaction holds. If no row has that RECNUM, zero rows are affected and the method
  ''' returns normally, because the count from ExecuteNonQuery is not examined.
  ''' </summary>
  Friend Shared Sub Update( _
          ByVal intRECNUM As Integer, _
          ByVal intCOMPANY_ID As Integer, _
          ByVal intBRANCH_ID As Integer, _
          ByVal intID As Integer, _
          ByVal intPRODGRP_ID As Integer, _
          ByVal intMATRIXL_ID As Integer, _
          ByVal strITEM_CODE As String, _
          ByVal strBARCODE As String, _
          ByVal intSUPPLIER_ID As Integer, _
          ByVal intSUPERSEDING_ID As Integer, _
          ByVal strDESC As String, _
          ByVal strdesc2 As String, _
          ByVal dtDATE_CREATED As Date, _
          ByVal strTYPE As String, _
          ByVal shtALTERNATE_COUNT As Short, _
          ByVal strUNITS As String, _
          ByVal intPURCH_PACK_QTY As Integer, _
          ByVal intSELL_PACK_QTY As Integer, _
          ByVal intSELL_QTY As Integer, _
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
          ByVal intFRANCHISE_ID As Integer, _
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
          ByVal intLOYALTY_PTS_ACC As Integer, _
          ByVal intLOYALTY_PTS_RED As Integer, _
          ByVal decSERVICE_CLAIM As Nullable(Of Decimal), _
          ByVal dtDT_LASTUPDATED As Date, _
          ByVal strFreightByTruck As String, _
          ByVal strReplenishCode As String, _
          ByVal strOnlineComments As String, _
          ByVal shtWebBookingSeq As Short, _
          ByVal intLength_mm As Integer, _
          ByVal intSALETYPE_ID As Integer, _
          ByVal strREPCOSKU As String, _
          ByVal strASHDOWNSKU As String, _
          ByVal strSERVER_ERROR As String, _
          ByVal intSYNC_TOKEN As Nullable(Of Integer), _
          ByVal intSYNC_NEW_REC As Nullable(Of Integer))
    ' The SET list is Insert's column list without RECNUM, which appears only in the WHERE clause.
    ' RECNUM therefore both selects the row and stays unchanged by the update.
    Try
      'Get the UPDATE SQL statement with parameters
      Dim strSQL As String = "UPDATE [PRODUCT] SET [COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, [ID] = @ID, [PRODGRP_ID] = @PRODGRP_ID, [MATRIXL_ID] = @MATRIXL_ID, [ITEM_CODE] = @ITEM_CODE, [BARCODE] = @BARCODE, [SUPPLIER_ID] = @SUPPLIER_ID, [SUPERSEDING_ID] = @SUPERSEDING_ID, [DESC] = @DESC, [desc2] = @desc2, [DATE_CREATED] = @DATE_CREATED, [TYPE] = @TYPE, [ALTERNATE_COUNT] = @ALTERNATE_COUNT, [UNITS] = @UNITS, [PURCH_PACK_QTY] = @PURCH_PACK_QTY, [SELL_PACK_QTY] = @SELL_PACK_QTY, [SELL_QTY] = @SELL_QTY, [DEPOSIT_CHARGE] = @DEPOSIT_CHARGE, [TRACK_SERIAL_NO] = @TRACK_SERIAL_NO, [WARRANTY_PERIOD] = @WARRANTY_PERIOD, [SHOWROOM_STOCK] = @SHOWROOM_STOCK, [CHARGE_HOURS] = @CHARGE_HOURS, [MECHANIC_HOURS] = @MECHANIC_HOURS, [FIXED_PRICE] = @FIXED_PRICE, [KIT] = @KIT, [job_type] = @job_type, [COMMENTS] = @COMMENTS, [RO_COMMENTS] = @RO_COMMENTS, [BUY_IN] = @BUY_IN, [NO_UPDATE_QTY] = @NO_UPDATE_QTY, [FRANCHISE_ID] = @FRANCHISE_ID, [GST_FREE] = @GST_FREE, [DUTY_PERCENT] = @DUTY_PERCENT, [GRADE] = @GRADE, [HOLDEN_JOB_CODE] = @HOLDEN_JOB_CODE, [WEIGHT] = @WEIGHT, [PRINT_NOTE] = @PRINT_NOTE, [PICTURE] = @PICTURE, [DISMANTLE] = @DISMANTLE, [SELL_CATEGORY] = @SELL_CATEGORY, [RECONDITIONED] = @RECONDITIONED, [NO_WEB] = @NO_WEB, [WORD_SEARCH] = @WORD_SEARCH, [BRAND] = @BRAND, [IRN] = @IRN, [WAREHOUSE_SUPPLIER] = @WAREHOUSE_SUPPLIER, [LOYALTY_PTS_ACC] = @LOYALTY_PTS_ACC, [LOYALTY_PTS_RED] = @LOYALTY_PTS_RED, [SERVICE_CLAIM] = @SERVICE_CLAIM, [DT_LASTUPDATED] = @DT_LASTUPDATED, [FreightByTruck] = @FreightByTruck, [ReplenishCode] = @ReplenishCode, [OnlineComments] = @OnlineComments, [WebBookingSeq] = @WebBookingSeq, [Length_mm] = @Length_mm, [SALETYPE_ID] = @SALETYPE_ID, [REPCOSKU] = @REPCOSKU, [ASHDOWNSKU] = @ASHDOWNSKU, [SERVER_ERROR] = @SERVER_ERROR, [SYNC_TOKEN] = @SYNC_TOKEN, [SYNC_NEW_REC] = @SYNC_NEW_REC WHERE [RECNUM] = @RECNUM"

      'Create a new connection to the database
      Using cnUPDATE As New SqlClient.SqlConnection(g_strConnectionString)
        'Open the connection
        cnUPDATE.Open()

        'Create a new SqlCommand object 
        Using cmCommand As New SqlClient.SqlCommand(strSQL, cnUPDATE)

          'Add the parameters
          cmCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
          ' @RECNUM is added first although it comes last in the SQL; name matching makes that
          ' work. Binding mirrors Insert parameter for parameter, so a column added to one method
          ' needs its own entry in both the statement text and the Add calls of the other to keep
          ' the two writes in step.
          cmCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
          cmCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
          cmCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
          cmCommand.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
          cmCommand.Parameters.Add("@MATRIXL_ID", SqlDbType.Int).Value = intMATRIXL_ID
          cmCommand.Parameters.Add("@ITEM_CODE", SqlDbType.VarChar).Value = strITEM_CODE
          cmCommand.Parameters.Add("@BARCODE", SqlDbType.VarChar).Value = strBARCODE
          cmCommand.Parameters.Add("@SUPPLIER_ID", SqlDbType.Int).Value = intSUPPLIER_ID
          cmCommand.Parameters.Add("@SUPERSEDING_ID", SqlDbType.Int).Value = intSUPERSEDING_ID
          ' DESC gets the same Nothing-to-NULL mapping as in Insert. Any other string passed as
          ' Nothing makes the single UPDATE statement fail as a whole, so no column of the row is
          ' changed.
          If strDESC Is Nothing Then
            cmCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
          Else
            cmCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
          End If
          cmCommand.Parameters.Add("@desc2", SqlDbType.VarChar).Value = strdesc2
          ' DATE_CREATED is overwritten like every other column, so keeping its stored value means
          ' passing back the value read from the row.
          cmCommand.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
          cmCommand.Parameters.Add("@TYPE", SqlDbType.Char).Value = strTYPE
          cmCommand.Parameters.Add("@ALTERNATE_COUNT", SqlDbType.SmallInt).Value = shtALTERNATE_COUNT
          cmCommand.Parameters.Add("@UNITS", SqlDbType.Char).Value = strUNITS
          cmCommand.Parameters.Add("@PURCH_PACK_QTY", SqlDbType.Int).Value = intPURCH_PACK_QTY
          cmCommand.Parameters.Add("@SELL_PACK_QTY", SqlDbType.Int).Value = intSELL_PACK_QTY
          cmCommand.Parameters.Add("@SELL_QTY", SqlDbType.Int).Value = intSELL_QTY
          cmCommand.Parameters.Add("@DEPOSIT_CHARGE", SqlDbType.Decimal).Value = decDEPOSIT_CHARGE
          cmCommand.Parameters.Add("@TRACK_SERIAL_NO", SqlDbType.Char).Value = strTRACK_SERIAL_NO
          cmCommand.Parameters.Add("@WARRANTY_PERIOD", SqlDbType.TinyInt).Value = bytWARRANTY_PERIOD
          cmCommand.Parameters.Add("@SHOWROOM_STOCK", SqlDbType.Char).Value = strSHOWROOM_STOCK
          cmCommand.Parameters.Add("@CHARGE_HOURS", SqlDbType.Decimal).Value = decCHARGE_HOURS
          cmCommand.Parameters.Add("@MECHANIC_HOURS", SqlDbType.Decimal).Value = decMECHANIC_HOURS
          cmCommand.Parameters.Add("@FIXED_PRICE", SqlDbType.Char).Value = strFIXED_PRICE
          cmCommand.Parameters.Add("@KIT", SqlDbType.Char).Value = strKIT
          cmCommand.Parameters.Add("@job_type", SqlDbType.Char).Value = strjob_type
          cmCommand.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
          cmCommand.Parameters.Add("@RO_COMMENTS", SqlDbType.VarChar).Value = strRO_COMMENTS
          cmCommand.Parameters.Add("@BUY_IN", SqlDbType.Char).Value = strBUY_IN
          cmCommand.Parameters.Add("@NO_UPDATE_QTY", SqlDbType.Char).Value = strNO_UPDATE_QTY
          cmCommand.Parameters.Add("@FRANCHISE_ID", SqlDbType.Int).Value = intFRANCHISE_ID
          cmCommand.Parameters.Add("@GST_FREE", SqlDbType.Char).Value = strGST_FREE
          cmCommand.Parameters.Add("@DUTY_PERCENT", SqlDbType.Decimal).Value = decDUTY_PERCENT
          cmCommand.Parameters.Add("@GRADE", SqlDbType.Char).Value = strGRADE
          cmCommand.Parameters.Add("@HOLDEN_JOB_CODE", SqlDbType.VarChar).Value = strHOLDEN_JOB_CODE
          cmCommand.Parameters.Add("@WEIGHT", SqlDbType.Decimal).Value = decWEIGHT
          cmCommand.Parameters.Add("@PRINT_NOTE", SqlDbType.Char).Value = strPRINT_NOTE
          cmCommand.Parameters.Add("@PICTURE", SqlDbType.Char).Value = strPICTURE
          cmCommand.Parameters.Add("@DISMANTLE", SqlDbType.Char).Value = strDISMANTLE
          cmCommand.Parameters.Add("@SELL_CATEGORY", SqlDbType.Char).Value = strSELL_CATEGORY
          cmCommand.Parameters.Add("@RECONDITIONED", SqlDbType.Char).Value = strRECONDITIONED
          cmCommand.Parameters.Add("@NO_WEB", SqlDbType.Char).Value = strNO_WEB
          cmCommand.Parameters.Add("@WORD_SEARCH", SqlDbType.VarChar).Value = strWORD_SEARCH
          cmCommand.Parameters.Add("@BRAND", SqlDbType.VarChar).Value = strBRAND
          cmCommand.Parameters.Add("@IRN", SqlDbType.VarChar).Value = strIRN
          cmCommand.Parameters.Add("@WAREHOUSE_SUPPLIER", SqlDbType.Char).Value = strWAREHOUSE_SUPPLIER
          cmCommand.Parameters.Add("@LOYALTY_PTS_ACC", SqlDbType.Int).Value = intLOYALTY_PTS_ACC
          cmCommand.Parameters.Add("@LOYALTY_PTS_RED", SqlDbType.Int).Value = intLOYALTY_PTS_RED
          ' Nullable handling matches Insert: an empty SERVICE_CLAIM writes NULL rather than
          ' leaving the column untouched, so passing Nothing erases any value the row held.
          If decSERVICE_CLAIM.HasValue = False Then
            cmCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = DBNull.Value
          Else
            cmCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = decSERVICE_CLAIM
          End If
          cmCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
          cmCommand.Parameters.Add("@FreightByTruck", SqlDbType.Char).Value = strFreightByTruck
          cmCommand.Parameters.Add("@ReplenishCode", SqlDbType.Char).Value = strReplenishCode
          cmCommand.Parameters.Add("@OnlineComments", SqlDbType.VarChar).Value = strOnlineComments
          cmCommand.Parameters.Add("@WebBookingSeq", SqlDbType.SmallInt).Value = shtWebBookingSeq
          cmCommand.Parameters.Add("@Length_mm", SqlDbType.Int).Value = intLength_mm
          cmCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
          cmCommand.Parameters.Add("@REPCOSKU", SqlDbType.VarChar).Value = strREPCOSKU
          cmCommand.Parameters.Add("@ASHDOWNSKU", SqlDbType.VarChar).Value = strASHDOWNSKU
          cmCommand.Parameters.Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR
          ' As with SERVICE_CLAIM, Nothing for SYNC_TOKEN or SYNC_NEW_REC writes NULL over
          ' whatever the row held.
          If intSYNC_TOKEN.HasValue = False Then
            cmCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
          Else
            cmCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
          End If
          If intSYNC_NEW_REC.HasValue = False Then
            cmCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
          Else
            cmCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
          End If

          'Execute the command
          cmCommand.ExecuteNonQuery()

        End Using 'cmCommand As New SqlCommand(...

        'Close the connection
        cnUPDATE.Close()
      End Using 'cnUPDATE As New SqlClient.SqlConnection(...

    Catch Ex As Threading.ThreadAbortException
      ' Thread aborts are rethrown unchanged, as in Insert. By the time either Catch runs, both
      ' Using blocks have disposed the command and the connection, so no connection opened here
      ' stays open on any path.
      Throw
    Catch Ex As Exception
      ' Wraps all other errors under the Update method name, so a message starting
      ' "clsDbPRODUCT.Update:" shows the failure came from this path. That includes failures while
      ' opening the connection, a step Insert leaves to its caller.
      Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record in table ""PRODUCT"": " & Ex.Message, Ex)
    End Try
  End Sub

#End Region

End Class 'clsDbPRODUCT
