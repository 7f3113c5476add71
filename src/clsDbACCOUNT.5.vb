' Two shared Update overloads write one row of the ACCOUNT table, found by its RECNUM, over a
' SqlConnection the caller supplies and keeps. The first takes every column as a typed argument,
' runs a fixed UPDATE that assigns all of them and binds each value with an explicit SqlDbType.
' The second builds its SET list only from the SqlParameter objects passed in, so callers can
' change just a few columns. Neither overload opens or closes the connection, so it must already
' be open, and neither reports how many rows changed. Both pass a ThreadAbortException through
' unchanged and wrap any other failure in an ApplicationException that keeps the original as
' InnerException.
#Region " Namespace Imports "

Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbACCOUNT

#Region " Methods "

#Region " Update "

    ''' <summary>
    ''' Overwrites every column of the row whose RECNUM matches intRECNUM, including ID and the
    ''' balances. A caller who only means to change a few fields must pass the current values of all
    ''' the others, or those columns are replaced. The arguments follow the column order of the SQL
    ''' text, which helps when adding a column: it needs a parameter here, a SET entry and a
    ''' matching .Add call.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlConnection, _
            ByVal intRECNUM As Int32, _
            ByVal intCOMPANY_ID As Int32, _
            ByVal intBRANCH_ID As Int32, _
            ByVal intID As Int32, _
            ByVal intACAREA_ID As Int32, _
            ByVal intACGROUP_ID As Int32, _
            ByVal strCODE As String, _
            ByVal strDESC As String, _
            ByVal dtDATE_CREATED As Date, _
            ByVal decOPENING_BALANCE As Decimal, _
            ByVal decCURRENT_BALANCE As Decimal, _
            ByVal decCREDIT_RETURN As Decimal, _
            ByVal strTYPE As String, _
            ByVal intGLCHART_ID As Int32, _
            ByVal strINTERNAL As String, _
            ByVal intBILLING_ACCOUNT As Int32, _
            ByVal strSTREET_ADDRESS As String, _
            ByVal strSTREET_SUBURB As String, _
            ByVal strSTREET_STATE As String, _
            ByVal strSTREET_POSTCODE As String, _
            ByVal strPOSTAL_ADDRESS As String, _
            ByVal strPOSTAL_SUBURB As String, _
            ByVal strPOSTAL_STATE As String, _
            ByVal strPOSTAL_POSTCODE As String, _
            ByVal strDEL_ADDRESS As String, _
            ByVal strDEL_SUBURB As String, _
            ByVal strDEL_STATE As String, _
            ByVal strDEL_POSTCODE As String, _
            ByVal strREFERENCE As String, _
            ByVal strCREDLIMIT_TYPE As String, _
            ByVal decCREDLIMIT_AMT As Decimal, _
            ByVal shtCREDLIMIT_DAYS As Int16, _
            ByVal strCREDLIMIT_STOP As String, _
            ByVal strTAX_EXEMPT_NUM As String, _
            ByVal strRETAIL_WSALE As String, _
            ByVal strSALES_AREA As String, _
            ByVal decDELIVERY_AMT As Decimal, _
            ByVal intPRICE_CODE As Int32, _
            ByVal strORDERNUM_REQ As String, _
            ByVal strBF_OR_OI As String, _
            ByVal strCASH_OR_ACCOUNT As String, _
            ByVal strRRP_DISPLAY As String, _
            ByVal decACCOUNT_FEE As Decimal, _
            ByVal dtLAST_STATEMENT As Date, _
            ByVal intMATRIX_COUNT As Int32, _
            ByVal shtLEAD_TIME As Int16, _
            ByVal strCHEQUE_NAME As String, _
            ByVal strBANK_NAME As String, _
            ByVal strBANK_BRANCH As String, _
            ByVal strBANK_ACCOUNT As String, _
            ByVal strACCOUNT_NUMBER As String, _
            ByVal intNUMBER_VEHICLES As Int32, _
            ByVal strCOMMENTS As String, _
            ByVal strEFT As String, _
            ByVal shtPRINTER_NUMBER As Int16, _
            ByVal strDRIVERS_LICENCE As String, _
            ByVal strLICENCE_EXPIRY As String, _
            ByVal dtDATE_OF_BIRTH As Date, _
            ByVal decFLOORPLAN_AMT As Decimal, _
            ByVal strABN As String, _
            ByVal strNOT_GST_REG As String, _
            ByVal strDEALER_LICENCE As String, _
            ByVal strINACTIVE As String, _
            ByVal strDISPLAY_NAME As String, _
            ByVal strPRICE_INC_GST As String, _
            ByVal shtORDER_NUM_QTY As Int16, _
            ByVal strGENDER As String, _
            ByVal strPRIVACY As String, _
            ByVal strUSE_BACKORDER As String, _
            ByVal strCASH_PRINT_OPT As String, _
            ByVal strCODE2 As String, _
            ByVal dtZERO_DATE As Date, _
            ByVal intSALETYPE_ID As Int32, _
            ByVal strSOURCE As String, _
            ByVal strCUSTOMERSTATUS As String, _
            ByVal decAMOUNT1 As Decimal, _
            ByVal decAMOUNT2 As Decimal, _
            ByVal decAMOUNT3 As Decimal, _
            ByVal strPRINT_BPAY As String, _
            ByVal strBPAY_REFERENCE As String, _
            ByVal strBPAY_TYPE As String, _
            ByVal intLOYALCAM_ID As Int32, _
            ByVal strLOYALTY_MEMNUM As String, _
            ByVal decLOY_POINTS_ACCUM As Decimal, _
            ByVal strLOY_QUAL_TO_REDEEM As String, _
            ByVal dtDT_LASTUPDATED As Date, _
            ByVal strLABOUR_PRICE_CODE As String, _
            ByVal strIS_COMPANY As String, _
            ByVal strPERMS_ALLOWED As String, _
            ByVal strSTREET_COUNTRY As String, _
            ByVal strPOSTAL_COUNTRY As String, _
            ByVal strDEL_COUNTRY As String, _
            ByVal strOSO_UID As String, _
            ByVal strOSO_PWD As String, _
            ByVal intOSO_WAU_Rec As Int32, _
            ByVal strOSO_Active As String, _
            ByVal intCO_EXT_ID As Int32, _
            ByVal strSERVER_ERROR As String, _
            ByVal intSYNC_TOKEN As Nullable(Of Int32), _
            ByVal intSYNC_NEW_REC As Nullable(Of Int32) _
        )

        Dim strSQL As String

        Try

            ' Column names are bracketed so reserved words such as DESC can stand as column names.
            ' Values enter only as @ parameters, each named after its column. RECNUM appears only
            ' in the WHERE clause, so the key itself is never changed.
            strSQL = ("UPDATE [ACCOUNT] SET" & _
                      " [COMPANY_ID] = @COMPANY_ID," & _
                      " [BRANCH_ID] = @BRANCH_ID," & _
                      " [ID] = @ID," & _
                      " [ACAREA_ID] = @ACAREA_ID," & _
                      " [ACGROUP_ID] = @ACGROUP_ID," & _
                      " [CODE] = @CODE," & _
                      " [DESC] = @DESC," & _
                      " [DATE_CREATED] = @DATE_CREATED," & _
                      " [OPENING_BALANCE] = @OPENING_BALANCE," & _
                      " [CURRENT_BALANCE] = @CURRENT_BALANCE," & _
                      " [CREDIT_RETURN] = @CREDIT_RETURN," & _
                      " [TYPE] = @TYPE," & _
                      " [GLCHART_ID] = @GLCHART_ID," & _
                      " [INTERNAL] = @INTERNAL," & _
                      " [BILLING_ACCOUNT] = @BILLING_ACCOUNT," & _
                      " [STREET_ADDRESS] = @STREET_ADDRESS," & _
                      " [STREET_SUBURB] = @STREET_SUBURB," & _
                      " [STREET_STATE] = @STREET_STATE," & _
                      " [STREET_POSTCODE] = @STREET_POSTCODE," & _
                      " [POSTAL_ADDRESS] = @POSTAL_ADDRESS," & _
                      " [POSTAL_SUBURB] = @POSTAL_SUBURB," & _
                      " [POSTAL_STATE] = @POSTAL_STATE," & _
                      " [POSTAL_POSTCODE] = @POSTAL_POSTCODE," & _
                      " [DEL_ADDRESS] = @DEL_ADDRESS," & _
                      " [DEL_SUBURB] = @DEL_SUBURB," & _
                      " [DEL_STATE] = @DEL_STATE," & _
                      " [DEL_POSTCODE] = @DEL_POSTCODE," & _
                      " [REFERENCE] = @REFERENCE," & _
                      " [CREDLIMIT_TYPE] = @CREDLIMIT_TYPE," & _
                      " [CREDLIMIT_AMT] = @CREDLIMIT_AMT," & _
                      " [CREDLIMIT_DAYS] = @CREDLIMIT_DAYS," & _
                      " [CREDLIMIT_STOP] = @CREDLIMIT_STOP," & _
                      " [TAX_EXEMPT_NUM] = @TAX_EXEMPT_NUM," & _
                      " [RETAIL_WSALE] = @RETAIL_WSALE," & _
                      " [SALES_AREA] = @SALES_AREA," & _
                      " [DELIVERY_AMT] = @DELIVERY_AMT," & _
                      " [PRICE_CODE] = @PRICE_CODE," & _
                      " [ORDERNUM_REQ] = @ORDERNUM_REQ," & _
                      " [BF_OR_OI] = @BF_OR_OI," & _
                      " [CASH_OR_ACCOUNT] = @CASH_OR_ACCOUNT," & _
                      " [RRP_DISPLAY] = @RRP_DISPLAY," & _
                      " [ACCOUNT_FEE] = @ACCOUNT_FEE," & _
                      " [LAST_STATEMENT] = @LAST_STATEMENT," & _
                      " [MATRIX_COUNT] = @MATRIX_COUNT," & _
                      " [LEAD_TIME] = @LEAD_TIME," & _
                      " [CHEQUE_NAME] = @CHEQUE_NAME," & _
                      " [BANK_NAME] = @BANK_NAME," & _
                      " [BANK_BRANCH] = @BANK_BRANCH," & _
                      " [BANK_ACCOUNT] = @BANK_ACCOUNT," & _
                      " [ACCOUNT_NUMBER] = @ACCOUNT_NUMBER," & _
                      " [NUMBER_VEHICLES] = @NUMBER_VEHICLES," & _
                      " [COMMENTS] = @COMMENTS," & _
                      " [EFT] = @EFT," & _
                      " [PRINTER_NUMBER] = @PRINTER_NUMBER," & _
                      " [DRIVERS_LICENCE] = @DRIVERS_LICENCE," & _
                      " [LICENCE_EXPIRY] = @LICENCE_EXPIRY," & _
                      " [DATE_OF_BIRTH] = @DATE_OF_BIRTH," & _
                      " [FLOORPLAN_AMT] = @FLOORPLAN_AMT," & _
                      " [ABN] = @ABN," & _
                      " [NOT_GST_REG] = @NOT_GST_REG," & _
                      " [DEALER_LICENCE] = @DEALER_LICENCE," & _
                      " [INACTIVE] = @INACTIVE," & _
                      " [DISPLAY_NAME] = @DISPLAY_NAME," & _
                      " [PRICE_INC_GST] = @PRICE_INC_GST," & _
                      " [ORDER_NUM_QTY] = @ORDER_NUM_QTY," & _
                      " [GENDER] = @GENDER," & _
                      " [PRIVACY] = @PRIVACY," & _
                      " [USE_BACKORDER] = @USE_BACKORDER," & _
                      " [CASH_PRINT_OPT] = @CASH_PRINT_OPT," & _
                      " [CODE2] = @CODE2," & _
                      " [ZERO_DATE] = @ZERO_DATE," & _
                      " [SALETYPE_ID] = @SALETYPE_ID," & _
                      " [SOURCE] = @SOURCE," & _
                      " [CUSTOMERSTATUS] = @CUSTOMERSTATUS," & _
                      " [AMOUNT1] = @AMOUNT1," & _
                      " [AMOUNT2] = @AMOUNT2," & _
                      " [AMOUNT3] = @AMOUNT3," & _
                      " [PRINT_BPAY] = @PRINT_BPAY," & _
                      " [BPAY_REFERENCE] = @BPAY_REFERENCE," & _
                      " [BPAY_TYPE] = @BPAY_TYPE," & _
                      " [LOYALCAM_ID] = @LOYALCAM_ID," & _
                      " [LOYALTY_MEMNUM] = @LOYALTY_MEMNUM," & _
                      " [LOY_POINTS_ACCUM] = @LOY_POINTS_ACCUM," & _
                      " [LOY_QUAL_TO_REDEEM] = @LOY_QUAL_TO_REDEEM," & _
                      " [DT_LASTUPDATED] = @DT_LASTUPDATED," & _
                      " [LABOUR_PRICE_CODE] = @LABOUR_PRICE_CODE," & _
                      " [IS_COMPANY] = @IS_COMPANY," & _
                      " [PERMS_ALLOWED] = @PERMS_ALLOWED," & _
                      " [STREET_COUNTRY] = @STREET_COUNTRY," & _
                      " [POSTAL_COUNTRY] = @POSTAL_COUNTRY," & _
                      " [DEL_COUNTRY] = @DEL_COUNTRY," & _
                      " [OSO_UID] = @OSO_UID," & _
                      " [OSO_PWD] = @OSO_PWD," & _
                      " [OSO_WAU_Rec] = @OSO_WAU_Rec," & _
                      " [OSO_Active] = @OSO_Active," & _
                      " [CO_EXT_ID] = @CO_EXT_ID," & _
                      " [SERVER_ERROR] = @SERVER_ERROR," & _
                      " [SYNC_TOKEN] = @SYNC_TOKEN," & _
                      " [SYNC_NEW_REC] = @SYNC_NEW_REC" & _
                      " WHERE [RECNUM] = @RECNUM")

            ' The Using block disposes only the command; the connection belongs to the caller and
            ' stays open afterwards.
            Using cmdUpdate As New SqlCommand(strSQL, scConnection)

                With cmdUpdate.Parameters

                    ' SqlClient binds parameters by name, not position, so @RECNUM can be added
                    ' first even though it appears last in the SQL text.
                    .Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    .Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    .Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    .Add("@ID", SqlDbType.Int).Value = intID
                    .Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                    .Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID

                    ' CODE, DESC, DISPLAY_NAME, CODE2 and the two SYNC values turn Nothing into
                    ' SQL NULL here; any other argument left as Nothing is sent as NULL below.
                    If (strCODE Is Nothing) Then
                        .Add("@CODE", SqlDbType.VarChar).Value = System.DBNull.Value
                    Else
                        .Add("@CODE", SqlDbType.VarChar).Value = strCODE
                    End If

                    If (strDESC Is Nothing) Then
                        .Add("@DESC", SqlDbType.VarChar).Value = System.DBNull.Value
                    Else
                        .Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If

                    ' Date is a value type, so these columns can never be set to NULL through this
                    ' overload. A default Date (year 1) is below the SQL DateTime minimum of
                    ' 1753-01-01, so passing an unset date fails when the command executes, and
                    ' that error surfaces wrapped in the ApplicationException below.
                    .Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
                    ' No Precision or Scale is given, so SqlClient takes them from each Decimal
                    ' value and SQL Server converts the value to the column's declared type.
                    .Add("@OPENING_BALANCE", SqlDbType.Decimal).Value = decOPENING_BALANCE
                    .Add("@CURRENT_BALANCE", SqlDbType.Decimal).Value = decCURRENT_BALANCE
                    .Add("@CREDIT_RETURN", SqlDbType.Decimal).Value = decCREDIT_RETURN
                    .Add("@TYPE", SqlDbType.Char).Value = strTYPE
                    .Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    .Add("@INTERNAL", SqlDbType.Char).Value = strINTERNAL
                    .Add("@BILLING_ACCOUNT", SqlDbType.Int).Value = intBILLING_ACCOUNT
                    ' No Size is set on these VarChar parameters, so the length is taken from each
                    ' string. Text longer than the column is sent in full and makes the server
                    ' reject the statement rather than silently cutting the text.
                    .Add("@STREET_ADDRESS", SqlDbType.VarChar).Value = strSTREET_ADDRESS
                    .Add("@STREET_SUBURB", SqlDbType.VarChar).Value = strSTREET_SUBURB
                    .Add("@STREET_STATE", SqlDbType.VarChar).Value = strSTREET_STATE
                    .Add("@STREET_POSTCODE", SqlDbType.VarChar).Value = strSTREET_POSTCODE
                    .Add("@POSTAL_ADDRESS", SqlDbType.VarChar).Value = strPOSTAL_ADDRESS
                    .Add("@POSTAL_SUBURB", SqlDbType.VarChar).Value = strPOSTAL_SUBURB
                    .Add("@POSTAL_STATE", SqlDbType.VarChar).Value = strPOSTAL_STATE
                    .Add("@POSTAL_POSTCODE", SqlDbType.VarChar).Value = strPOSTAL_POSTCODE
                    .Add("@DEL_ADDRESS", SqlDbType.VarChar).Value = strDEL_ADDRESS
                    .Add("@DEL_SUBURB", SqlDbType.VarChar).Value = strDEL_SUBURB
                    .Add("@DEL_STATE", SqlDbType.VarChar).Value = strDEL_STATE
                    .Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = strDEL_POSTCODE
                    .Add("@REFERENCE", SqlDbType.VarChar).Value = strREFERENCE
                    .Add("@CREDLIMIT_TYPE", SqlDbType.Char).Value = strCREDLIMIT_TYPE
                    .Add("@CREDLIMIT_AMT", SqlDbType.Decimal).Value = decCREDLIMIT_AMT
                    ' The Int16 arguments match SmallInt's range of -32768 to 32767 exactly, so no
                    ' overflow can occur while binding.
                    .Add("@CREDLIMIT_DAYS", SqlDbType.SmallInt).Value = shtCREDLIMIT_DAYS
                    .Add("@CREDLIMIT_STOP", SqlDbType.Char).Value = strCREDLIMIT_STOP
                    .Add("@TAX_EXEMPT_NUM", SqlDbType.VarChar).Value = strTAX_EXEMPT_NUM
                    .Add("@RETAIL_WSALE", SqlDbType.Char).Value = strRETAIL_WSALE
                    .Add("@SALES_AREA", SqlDbType.VarChar).Value = strSALES_AREA
                    .Add("@DELIVERY_AMT", SqlDbType.Decimal).Value = decDELIVERY_AMT
                    .Add("@PRICE_CODE", SqlDbType.Int).Value = intPRICE_CODE
                    .Add("@ORDERNUM_REQ", SqlDbType.Char).Value = strORDERNUM_REQ
                    .Add("@BF_OR_OI", SqlDbType.Char).Value = strBF_OR_OI
                    .Add("@CASH_OR_ACCOUNT", SqlDbType.Char).Value = strCASH_OR_ACCOUNT
                    .Add("@RRP_DISPLAY", SqlDbType.Char).Value = strRRP_DISPLAY
                    .Add("@ACCOUNT_FEE", SqlDbType.Decimal).Value = decACCOUNT_FEE
                    .Add("@LAST_STATEMENT", SqlDbType.DateTime).Value = dtLAST_STATEMENT
                    .Add("@MATRIX_COUNT", SqlDbType.Int).Value = intMATRIX_COUNT
                    .Add("@LEAD_TIME", SqlDbType.SmallInt).Value = shtLEAD_TIME
                    .Add("@CHEQUE_NAME", SqlDbType.VarChar).Value = strCHEQUE_NAME
                    .Add("@BANK_NAME", SqlDbType.VarChar).Value = strBANK_NAME
                    .Add("@BANK_BRANCH", SqlDbType.VarChar).Value = strBANK_BRANCH
                    .Add("@BANK_ACCOUNT", SqlDbType.VarChar).Value = strBANK_ACCOUNT
                    .Add("@ACCOUNT_NUMBER", SqlDbType.VarChar).Value = strACCOUNT_NUMBER
                    .Add("@NUMBER_VEHICLES", SqlDbType.Int).Value = intNUMBER_VEHICLES
                    .Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
                    .Add("@EFT", SqlDbType.Char).Value = strEFT
                    .Add("@PRINTER_NUMBER", SqlDbType.SmallInt).Value = shtPRINTER_NUMBER
                    .Add("@DRIVERS_LICENCE", SqlDbType.VarChar).Value = strDRIVERS_LICENCE
                    .Add("@LICENCE_EXPIRY", SqlDbType.VarChar).Value = strLICENCE_EXPIRY
                    .Add("@DATE_OF_BIRTH", SqlDbType.DateTime).Value = dtDATE_OF_BIRTH
                    .Add("@FLOORPLAN_AMT", SqlDbType.Decimal).Value = decFLOORPLAN_AMT
                    .Add("@ABN", SqlDbType.VarChar).Value = strABN
                    .Add("@NOT_GST_REG", SqlDbType.Char).Value = strNOT_GST_REG
                    .Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
                    .Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE

                    If (strDISPLAY_NAME Is Nothing) Then
                        .Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = System.DBNull.Value
                    Else
                        .Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = strDISPLAY_NAME
                    End If

                    .Add("@PRICE_INC_GST", SqlDbType.Char).Value = strPRICE_INC_GST
                    .Add("@ORDER_NUM_QTY", SqlDbType.SmallInt).Value = shtORDER_NUM_QTY
                    .Add("@GENDER", SqlDbType.Char).Value = strGENDER
                    .Add("@PRIVACY", SqlDbType.Char).Value = strPRIVACY
                    .Add("@USE_BACKORDER", SqlDbType.Char).Value = strUSE_BACKORDER
                    .Add("@CASH_PRINT_OPT", SqlDbType.Char).Value = strCASH_PRINT_OPT

                    If (strCODE2 Is Nothing) Then
                        .Add("@CODE2", SqlDbType.Char).Value = System.DBNull.Value
                    Else
                        .Add("@CODE2", SqlDbType.Char).Value = strCODE2
                    End If

                    .Add("@ZERO_DATE", SqlDbType.DateTime).Value = dtZERO_DATE
                    .Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    .Add("@SOURCE", SqlDbType.Char).Value = strSOURCE
                    .Add("@CUSTOMERSTATUS", SqlDbType.Char).Value = strCUSTOMERSTATUS
                    .Add("@AMOUNT1", SqlDbType.Decimal).Value = decAMOUNT1
                    .Add("@AMOUNT2", SqlDbType.Decimal).Value = decAMOUNT2
                    .Add("@AMOUNT3", SqlDbType.Decimal).Value = decAMOUNT3
                    .Add("@PRINT_BPAY", SqlDbType.Char).Value = strPRINT_BPAY
                    .Add("@BPAY_REFERENCE", SqlDbType.Char).Value = strBPAY_REFERENCE
                    .Add("@BPAY_TYPE", SqlDbType.Char).Value = strBPAY_TYPE
                    .Add("@LOYALCAM_ID", SqlDbType.Int).Value = intLOYALCAM_ID
                    .Add("@LOYALTY_MEMNUM", SqlDbType.Char).Value = strLOYALTY_MEMNUM
                    .Add("@LOY_POINTS_ACCUM", SqlDbType.Decimal).Value = decLOY_POINTS_ACCUM
                    .Add("@LOY_QUAL_TO_REDEEM", SqlDbType.Char).Value = strLOY_QUAL_TO_REDEEM
                    .Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                    .Add("@LABOUR_PRICE_CODE", SqlDbType.Char).Value = strLABOUR_PRICE_CODE
                    .Add("@IS_COMPANY", SqlDbType.Char).Value = strIS_COMPANY
                    .Add("@PERMS_ALLOWED", SqlDbType.VarChar).Value = strPERMS_ALLOWED
                    .Add("@STREET_COUNTRY", SqlDbType.VarChar).Value = strSTREET_COUNTRY
                    .Add("@POSTAL_COUNTRY", SqlDbType.VarChar).Value = strPOSTAL_COUNTRY
                    .Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = strDEL_COUNTRY
                    .Add("@OSO_UID", SqlDbType.Char).Value = strOSO_UID
                    .Add("@OSO_PWD", SqlDbType.Char).Value = strOSO_PWD
                    .Add("@OSO_WAU_Rec", SqlDbType.Int).Value = intOSO_WAU_Rec
                    .Add("@OSO_Active", SqlDbType.Char).Value = strOSO_Active
                    .Add("@CO_EXT_ID", SqlDbType.Int).Value = intCO_EXT_ID
                    .Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR

                    ' A Nullable with no value becomes DBNull, so the column is set to NULL. With
                    ' a value, the boxed Nullable carries its underlying Int32. For example,
                    ' Nothing gives NULL and 7 gives 7.
                    If Not intSYNC_TOKEN.HasValue Then
                        .Add("@SYNC_TOKEN", SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        .Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                    End If

                    If Not intSYNC_NEW_REC.HasValue Then
                        .Add("@SYNC_NEW_REC", SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        .Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                    End If

                End With

                ' SqlClient treats a parameter whose Value is Nothing as not supplied, and the
                ' server would then reject the statement for a missing parameter. Every such value
                ' is turned into DBNull here so that column becomes NULL instead. For example,
                ' strCOMMENTS = Nothing leaves @COMMENTS at Nothing after the With block, and this
                ' loop makes COMMENTS NULL. Only string arguments can reach this point as Nothing,
                ' since the Int32, Decimal and Date arguments are value types and the two
                ' Nullables were handled above.
                For Each p As SqlParameter In cmdUpdate.Parameters
                    If p.Value Is Nothing Then p.Value = DBNull.Value
                Next

                ' The affected-row count is discarded. If no row has this RECNUM, nothing changes
                ' and no error is raised. A connection that is not open makes this call throw, and
                ' that exception is wrapped by the catch below.
                cmdUpdate.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' Rethrowing keeps the ThreadAbortException's own type rather than hiding it inside an
            ' ApplicationException. The runtime would re-raise it at the end of the catch block in
            ' any case.
            Throw

        Catch ex As Exception

            ' The message names the method and table, and the original exception is kept as
            ' InnerException. Callers can therefore still reach SqlException details such as the
            ' error number.
            Throw New ApplicationException( _
                ("clsDbACCOUNT.Update: Error updating record in table " & """ACCOUNT"": " & ex.Message), _
                ex _
            )

        End Try

    End Sub ' Update

    Friend Shared Sub Update( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter _
        )

        Dim strSQL As String
        ' Holds one "[COLUMN] = @COLUMN" fragment per parameter, in the order the caller passed
        ' them. The order of the SET list follows from this.
        Dim strList As New List(Of String)

        Try

            ' List out the columns to update.

            For Each spParameter As SqlParameter In aspParams

                ' Check parameter name starts with '@'.

                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' Without the '@', the fragment would read "[X] = X" and assign another column
                    ' rather than a parameter. This exception is raised inside the Try, so the
                    ' general catch wraps it, and its text reaches the caller after the
                    ' "clsDbACCOUNT.Update: Error updating record" prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                ' @RECNUM is kept out of the SET list, so it only selects the row; it is still
                ' added to the command below, where it feeds the WHERE clause. For any other
                ' parameter, TrimStart removes the leading '@' to get the bracketed column name.
                If spParameter.ParameterName <> "@RECNUM" Then strList.Add("[" & spParameter.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParameter.ParameterName)

            Next spParameter

            ' With no parameters the SET list is empty and SQL Server rejects it. If the
            ' same name appears twice, the column is assigned twice in one SET and SQL Server
            ' rejects that too. Either error reaches the caller wrapped in an
            ' ApplicationException.
            strSQL = ("UPDATE [ACCOUNT] SET " & _
                      Join(strList.ToArray(), ", ") & " WHERE [RECNUM] = @RECNUM")

            Using cmdUpdate As New SqlCommand(strSQL, scConnection)

                ' The caller's own SqlParameter objects go into this command, not copies. A
                ' SqlParameter can belong to only one parameter collection at a time, so passing
                ' objects still held by another command raises an ArgumentException, which is then
                ' wrapped by the catch below.
                cmdUpdate.Parameters.AddRange(aspParams)

                ' As in the typed overload, the row count is ignored, and a RECNUM that matches no
                ' row is not treated as an error. If @RECNUM was not passed, the server rejects
                ' the statement for the missing parameter.
                cmdUpdate.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' A ThreadAbortException is passed on unwrapped, just as in the typed overload.
            Throw

        Catch ex As Exception

            ' Uses the same message text as the typed overload, so the message alone does not show
            ' which overload failed. The inner exception keeps the original cause.
            Throw New ApplicationException( _
                ("clsDbACCOUNT.Update: Error updating record in table " & """ACCOUNT"": " & ex.Message), _
                ex _
            )

        End Try

    End Sub ' Update

#End Region ' Update

#End Region ' Methods

End Class ' clsDbACCOUNT
