' Updates rows of the PRODUCT table, always matching the row by its RECNUM column, through three
' Shared Update overloads. Two overloads build the SET list at run time from whatever SqlParameter
' objects the caller passes. One of those opens its own connection from g_strConnectionString, and
' the other runs on a connection the caller supplies. The third overload writes every listed
' column from typed arguments on a caller-supplied connection. All three rethrow
' ThreadAbortException unchanged and wrap any other failure in an ApplicationException that keeps
' the original as InnerException.
Option Strict On
Option Explicit On
Option Infer Off

Imports Valtatia.VeltaRio.CommonCore
Imports System.Data.SqlTypes
Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbPRODUCT
#Region "Methods"
#Region "Update"

    ''' <summary>
    ''' Updates a record in the table "PRODUCT".
    ''' </summary>
    ''' <remarks>You must supply at leat one parameter, but may supply more.  Use parameter names matching column names,
    ''' prefixed with "@".</remarks>
    ''' <exception cref="ApplicationException">Thrown if there was an error .</exception>
    Friend Shared Sub Update(ByVal ParamArray aspParams() As SqlParameter)
        Dim strSQL As String
        ' Holds one "[column] = @name" fragment for each supplied parameter except the key, in the
        ' order the caller passed them; they are joined with ", " to form the SET list.
        Dim astrClauses As New List(Of String)

        Try
            For Each spParam As SqlParameter In aspParams
                ' The names are validated before any SQL is built. This exception is raised inside
                ' the Try, so the generic handler below rewraps it, and the caller receives an
                ' ApplicationException whose message contains this text after the method prefix.
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' @RECNUM is kept out of SET because it feeds the WHERE clause. The column name is
                ' the parameter name with its leading "@" removed, so "@BARCODE" yields "[BARCODE]
                ' = @BARCODE".
                If spParam.ParameterName <> "@RECNUM" Then astrClauses.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Example: parameters @RECNUM, @DESC and @WEIGHT give "UPDATE [PRODUCT] SET [DESC] =
            ' @DESC, [WEIGHT] = @WEIGHT WHERE [RECNUM] = @RECNUM". If @RECNUM is not supplied, the
            ' statement references an undeclared variable. If @RECNUM is the only parameter, the
            ' SET list is empty. In both cases the server rejects the command and the error
            ' surfaces wrapped.
            strSQL = "UPDATE [PRODUCT] SET " & String.Join(", ", astrClauses.ToArray()) & " WHERE [RECNUM] = @RECNUM"

            ' This overload owns its connection: it is opened here and disposed at End Using, even
            ' when the command throws. Each call therefore runs on a separate connection, outside
            ' any transaction the caller holds.
            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The caller's SqlParameter objects are attached directly rather than copied.
                    ' ADO.NET lets a SqlParameter belong to only one parameter collection at a
                    ' time. The values, types and sizes the caller set on those objects are what
                    ' reach the server.
                    scCommand.Parameters.AddRange(aspParams)
                    ' The affected-row count is discarded, so a RECNUM that matches no row
                    ' completes without any error.
                    scCommand.ExecuteNonQuery()
                End Using
                ' The explicit Close happens before disposal. The Using block would also close the
                ' connection when it disposes it.
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so the wrapping below never disguises it.
            Throw
        Catch ex As Exception
            ' Validation, connection and SQL errors all become one ApplicationException type, with
            ' the original message appended and the original exception preserved as
            ' InnerException.
            Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record in table ""PRODUCT"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Overwrites every column listed below in the row whose RECNUM equals intRECNUM, so the caller
    ''' must pass the current value of any column it does not mean to change. The method neither
    ''' opens nor closes scConnection, so the caller must open it first and remains responsible for
    ''' it. Only decSERVICE_CLAIM, intSYNC_TOKEN and intSYNC_NEW_REC are nullable, and each of them
    ''' can write NULL.
    ''' </summary>
    Friend Shared Sub Update( _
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
                        ByVal decSERVICE_CLAIM As Decimal?, _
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
                        ByVal intSYNC_TOKEN As Int32?, _
                        ByVal intSYNC_NEW_REC As Int32? _
                      )


        Dim strSQL As String

        Try
            ' The statement text is fixed, and every @name in it must have a matching parameter
            ' added below. Adding a column therefore means adding both a SET entry and a
            ' parameter. RECNUM appears only in the WHERE clause, and the last SET entry carries
            ' no trailing comma before it.
            strSQL = "UPDATE [PRODUCT] SET " & _
                    "[COMPANY_ID] = @COMPANY_ID, " & _
                    "[BRANCH_ID] = @BRANCH_ID, " & _
                    "[ID] = @ID, " & _
                    "[PRODGRP_ID] = @PRODGRP_ID, " & _
                    "[MATRIXL_ID] = @MATRIXL_ID, " & _
                    "[ITEM_CODE] = @ITEM_CODE, " & _
                    "[BARCODE] = @BARCODE, " & _
                    "[SUPPLIER_ID] = @SUPPLIER_ID, " & _
                    "[SUPERSEDING_ID] = @SUPERSEDING_ID, " & _
                    "[DESC] = @DESC, " & _
                    "[desc2] = @desc2, " & _
                    "[DATE_CREATED] = @DATE_CREATED, " & _
                    "[TYPE] = @TYPE, " & _
                    "[ALTERNATE_COUNT] = @ALTERNATE_COUNT, " & _
                    "[UNITS] = @UNITS, " & _
                    "[PURCH_PACK_QTY] = @PURCH_PACK_QTY, " & _
                    "[SELL_PACK_QTY] = @SELL_PACK_QTY, " & _
                    "[SELL_QTY] = @SELL_QTY, " & _
                    "[DEPOSIT_CHARGE] = @DEPOSIT_CHARGE, " & _
                    "[TRACK_SERIAL_NO] = @TRACK_SERIAL_NO, " & _
                    "[WARRANTY_PERIOD] = @WARRANTY_PERIOD, " & _
                    "[SHOWROOM_STOCK] = @SHOWROOM_STOCK, " & _
                    "[CHARGE_HOURS] = @CHARGE_HOURS, " & _
                    "[MECHANIC_HOURS] = @MECHANIC_HOURS, " & _
                    "[FIXED_PRICE] = @FIXED_PRICE, " & _
                    "[KIT] = @KIT, " & _
                    "[job_type] = @job_type, " & _
                    "[COMMENTS] = @COMMENTS, " & _
                    "[RO_COMMENTS] = @RO_COMMENTS, " & _
                    "[BUY_IN] = @BUY_IN, " & _
                    "[NO_UPDATE_QTY] = @NO_UPDATE_QTY, " & _
                    "[FRANCHISE_ID] = @FRANCHISE_ID, " & _
                    "[GST_FREE] = @GST_FREE, " & _
                    "[DUTY_PERCENT] = @DUTY_PERCENT, " & _
                    "[GRADE] = @GRADE, " & _
                    "[HOLDEN_JOB_CODE] = @HOLDEN_JOB_CODE, " & _
                    "[WEIGHT] = @WEIGHT, " & _
                    "[PRINT_NOTE] = @PRINT_NOTE, " & _
                    "[PICTURE] = @PICTURE, " & _
                    "[DISMANTLE] = @DISMANTLE, " & _
                    "[SELL_CATEGORY] = @SELL_CATEGORY, " & _
                    "[RECONDITIONED] = @RECONDITIONED, " & _
                    "[NO_WEB] = @NO_WEB, " & _
                    "[WORD_SEARCH] = @WORD_SEARCH, " & _
                    "[BRAND] = @BRAND, " & _
                    "[IRN] = @IRN, " & _
                    "[WAREHOUSE_SUPPLIER] = @WAREHOUSE_SUPPLIER, " & _
                    "[LOYALTY_PTS_ACC] = @LOYALTY_PTS_ACC, " & _
                    "[LOYALTY_PTS_RED] = @LOYALTY_PTS_RED, " & _
                    "[SERVICE_CLAIM] = @SERVICE_CLAIM, " & _
                    "[DT_LASTUPDATED] = @DT_LASTUPDATED, " & _
                    "[FreightByTruck] = @FreightByTruck, " & _
                    "[ReplenishCode] = @ReplenishCode, " & _
                    "[OnlineComments] = @OnlineComments, " & _
                    "[WebBookingSeq] = @WebBookingSeq, " & _
                    "[Length_mm] = @Length_mm, " & _
                    "[SALETYPE_ID] = @SALETYPE_ID, " & _
                    "[REPCOSKU] = @REPCOSKU, " & _
                    "[ASHDOWNSKU] = @ASHDOWNSKU, " & _
                    "[SERVER_ERROR] = @SERVER_ERROR, " & _
                    "[SYNC_TOKEN] = @SYNC_TOKEN, " & _
                    "[SYNC_NEW_REC] = @SYNC_NEW_REC" & _
                    " WHERE [RECNUM] = @RECNUM"

            ' The command is bound to the caller's connection and disposed here, but the
            ' connection itself stays open.
            Using oCommand As New SqlCommand(strSQL, scConnection)


                ' SqlClient binds parameters by name for text commands, so the order of these Add
                ' calls does not have to follow the SET list.
                oCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                oCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                oCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                oCommand.Parameters.Add("@PRODGRP_ID", SqlDbType.Int).Value = intPRODGRP_ID
                oCommand.Parameters.Add("@MATRIXL_ID", SqlDbType.Int).Value = intMATRIXL_ID
                oCommand.Parameters.Add("@ITEM_CODE", SqlDbType.VarChar).Value = strITEM_CODE
                oCommand.Parameters.Add("@BARCODE", SqlDbType.VarChar).Value = strBARCODE
                oCommand.Parameters.Add("@SUPPLIER_ID", SqlDbType.Int).Value = intSUPPLIER_ID
                oCommand.Parameters.Add("@SUPERSEDING_ID", SqlDbType.Int).Value = intSUPERSEDING_ID
                ' DESC is the only string argument that maps Nothing to DBNull, which stores NULL.
                ' For the other string arguments a Nothing value is passed unchanged, and
                ' SqlClient treats a parameter whose Value is Nothing as not supplied, so the
                ' command fails.
                If strDESC Is Nothing Then
                    oCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    oCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If
                oCommand.Parameters.Add("@desc2", SqlDbType.VarChar).Value = strdesc2
                ' SqlDbType.DateTime cannot hold dates before the year 1753. An unset DateTime
                ' argument, whose value is DateTime.MinValue, therefore fails with an out-of-range
                ' error instead of being written.
                oCommand.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
                ' Char parameters are created without an explicit size, so SqlClient sizes each
                ' one from the string it carries.
                oCommand.Parameters.Add("@TYPE", SqlDbType.Char).Value = strTYPE
                oCommand.Parameters.Add("@ALTERNATE_COUNT", SqlDbType.SmallInt).Value = shtALTERNATE_COUNT
                oCommand.Parameters.Add("@UNITS", SqlDbType.Char).Value = strUNITS
                oCommand.Parameters.Add("@PURCH_PACK_QTY", SqlDbType.Int).Value = intPURCH_PACK_QTY
                oCommand.Parameters.Add("@SELL_PACK_QTY", SqlDbType.Int).Value = intSELL_PACK_QTY
                oCommand.Parameters.Add("@SELL_QTY", SqlDbType.Int).Value = intSELL_QTY
                ' Decimal parameters are created without a precision or scale, so SqlClient infers
                ' both from the value passed.
                oCommand.Parameters.Add("@DEPOSIT_CHARGE", SqlDbType.Decimal).Value = decDEPOSIT_CHARGE
                oCommand.Parameters.Add("@TRACK_SERIAL_NO", SqlDbType.Char).Value = strTRACK_SERIAL_NO
                ' Byte covers 0 to 255, the same range as TinyInt, so any Byte argument fits this
                ' column's parameter type.
                oCommand.Parameters.Add("@WARRANTY_PERIOD", SqlDbType.TinyInt).Value = bytWARRANTY_PERIOD
                oCommand.Parameters.Add("@SHOWROOM_STOCK", SqlDbType.Char).Value = strSHOWROOM_STOCK
                oCommand.Parameters.Add("@CHARGE_HOURS", SqlDbType.Decimal).Value = decCHARGE_HOURS
                oCommand.Parameters.Add("@MECHANIC_HOURS", SqlDbType.Decimal).Value = decMECHANIC_HOURS
                oCommand.Parameters.Add("@FIXED_PRICE", SqlDbType.Char).Value = strFIXED_PRICE
                oCommand.Parameters.Add("@KIT", SqlDbType.Char).Value = strKIT
                oCommand.Parameters.Add("@job_type", SqlDbType.Char).Value = strjob_type
                oCommand.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
                oCommand.Parameters.Add("@RO_COMMENTS", SqlDbType.VarChar).Value = strRO_COMMENTS
                oCommand.Parameters.Add("@BUY_IN", SqlDbType.Char).Value = strBUY_IN
                oCommand.Parameters.Add("@NO_UPDATE_QTY", SqlDbType.Char).Value = strNO_UPDATE_QTY
                oCommand.Parameters.Add("@FRANCHISE_ID", SqlDbType.Int).Value = intFRANCHISE_ID
                oCommand.Parameters.Add("@GST_FREE", SqlDbType.Char).Value = strGST_FREE
                oCommand.Parameters.Add("@DUTY_PERCENT", SqlDbType.Decimal).Value = decDUTY_PERCENT
                oCommand.Parameters.Add("@GRADE", SqlDbType.Char).Value = strGRADE
                oCommand.Parameters.Add("@HOLDEN_JOB_CODE", SqlDbType.VarChar).Value = strHOLDEN_JOB_CODE
                oCommand.Parameters.Add("@WEIGHT", SqlDbType.Decimal).Value = decWEIGHT
                oCommand.Parameters.Add("@PRINT_NOTE", SqlDbType.Char).Value = strPRINT_NOTE
                oCommand.Parameters.Add("@PICTURE", SqlDbType.Char).Value = strPICTURE
                oCommand.Parameters.Add("@DISMANTLE", SqlDbType.Char).Value = strDISMANTLE
                oCommand.Parameters.Add("@SELL_CATEGORY", SqlDbType.Char).Value = strSELL_CATEGORY
                oCommand.Parameters.Add("@RECONDITIONED", SqlDbType.Char).Value = strRECONDITIONED
                oCommand.Parameters.Add("@NO_WEB", SqlDbType.Char).Value = strNO_WEB
                oCommand.Parameters.Add("@WORD_SEARCH", SqlDbType.VarChar).Value = strWORD_SEARCH
                oCommand.Parameters.Add("@BRAND", SqlDbType.VarChar).Value = strBRAND
                oCommand.Parameters.Add("@IRN", SqlDbType.VarChar).Value = strIRN
                oCommand.Parameters.Add("@WAREHOUSE_SUPPLIER", SqlDbType.Char).Value = strWAREHOUSE_SUPPLIER
                oCommand.Parameters.Add("@LOYALTY_PTS_ACC", SqlDbType.Int).Value = intLOYALTY_PTS_ACC
                oCommand.Parameters.Add("@LOYALTY_PTS_RED", SqlDbType.Int).Value = intLOYALTY_PTS_RED
                ' A Decimal? with no value becomes DBNull, so SERVICE_CLAIM is set to NULL.
                ' Otherwise the underlying Decimal is sent, for example 12.50.
                If Not decSERVICE_CLAIM.HasValue Then
                    oCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    oCommand.Parameters.Add("@SERVICE_CLAIM", SqlDbType.Decimal).Value = decSERVICE_CLAIM
                End If
                oCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                oCommand.Parameters.Add("@FreightByTruck", SqlDbType.Char).Value = strFreightByTruck
                oCommand.Parameters.Add("@ReplenishCode", SqlDbType.Char).Value = strReplenishCode
                oCommand.Parameters.Add("@OnlineComments", SqlDbType.VarChar).Value = strOnlineComments
                oCommand.Parameters.Add("@WebBookingSeq", SqlDbType.SmallInt).Value = shtWebBookingSeq
                oCommand.Parameters.Add("@Length_mm", SqlDbType.Int).Value = intLength_mm
                oCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                oCommand.Parameters.Add("@REPCOSKU", SqlDbType.VarChar).Value = strREPCOSKU
                oCommand.Parameters.Add("@ASHDOWNSKU", SqlDbType.VarChar).Value = strASHDOWNSKU
                oCommand.Parameters.Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR
                ' The two sync fields follow the same rule as SERVICE_CLAIM: an Int32? with no
                ' value writes NULL, and any other value writes that integer.
                If Not intSYNC_TOKEN.HasValue Then
                    oCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    oCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                If Not intSYNC_NEW_REC.HasValue Then
                    oCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    oCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If

                ' The number of rows updated is ignored, so an intRECNUM that matches nothing
                ' produces no error.
                oCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, as in the other overloads.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the same message prefix the other overloads use,
            ' so callers cannot tell from the message which overload failed.
            Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record in table ""PRODUCT"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the table "PRODUCT".
    ''' </summary>
    ''' <remarks>You must supply at leat one parameter, but may supply more.  Use parameter names matching column names,
    ''' prefixed with "@".</remarks>
    ''' <exception cref="ApplicationException">Thrown if there was an error .</exception>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter)
        ' The clause building is the same as in the overload that opens its own connection. Here,
        ' however, the statement runs on scConnection, which must already be open. This method
        ' leaves that connection open, which lets several updates share one connection.
        Dim strSQL As String
        Dim astrClauses As New List(Of String)

        Try
            For Each spParam As SqlParameter In aspParams
                ' A name without a leading "@" aborts the call before any SQL runs. The exception
                ' is rewrapped by the generic handler below.
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The key parameter is skipped for SET. A parameter named "@RECNUM" must still be
                ' present, because the WHERE clause refers to it.
                If spParam.ParameterName <> "@RECNUM" Then astrClauses.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The result has the same form as the other clause-built overload: for example,
            ' @RECNUM plus @KIT gives "UPDATE [PRODUCT] SET [KIT] = @KIT WHERE [RECNUM] =
            ' @RECNUM".
            strSQL = "UPDATE [PRODUCT] SET " & String.Join(", ", astrClauses.ToArray()) & " WHERE [RECNUM] = @RECNUM"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's parameter objects are attached directly to this command, so their
                ' values, types and sizes are what is sent.
                scCommand.Parameters.AddRange(aspParams)
                ' The affected-row count is discarded here as well, so a missing row goes
                ' unreported.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is passed through without wrapping.
            Throw
        Catch ex As Exception
            ' Failures from name validation, the connection state or the SQL all arrive as an
            ' ApplicationException that carries the original as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record in table ""PRODUCT"": " & ex.Message, ex)
        End Try
    End Sub

#End Region ' Update

#End Region ' Methods
End Class
