Option Explicit On
Option Infer Off
Option Strict On

Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbACCOUNT

    ' SQL functions

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intRECNUM As Integer, ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, ByVal intID As Integer, ByVal intACAREA_ID As Integer, ByVal intACGROUP_ID As Integer, ByVal strCODE As String, ByVal strDESC As String, ByVal dtDATE_CREATED As Date, ByVal decOPENING_BALANCE As Decimal, ByVal decCURRENT_BALANCE As Decimal, ByVal decCREDIT_RETURN As Decimal, ByVal strTYPE As String, ByVal intGLCHART_ID As Integer, ByVal strINTERNAL As String, ByVal intBILLING_ACCOUNT As Integer, ByVal strSTREET_ADDRESS As String, ByVal strSTREET_SUBURB As String, ByVal strSTREET_STATE As String, ByVal strSTREET_POSTCODE As String, ByVal strPOSTAL_ADDRESS As String, ByVal strPOSTAL_SUBURB As String, ByVal strPOSTAL_STATE As String, ByVal strPOSTAL_POSTCODE As String, ByVal strDEL_ADDRESS As String, ByVal strDEL_SUBURB As String, ByVal strDEL_STATE As String, ByVal strDEL_POSTCODE As String, ByVal strREFERENCE As String, ByVal strCREDLIMIT_TYPE As String, ByVal decCREDLIMIT_AMT As Decimal, ByVal shtCREDLIMIT_DAYS As Short, ByVal strCREDLIMIT_STOP As String, ByVal strTAX_EXEMPT_NUM As String, ByVal strRETAIL_WSALE As String, ByVal strSALES_AREA As String, ByVal decDELIVERY_AMT As Decimal, ByVal intPRICE_CODE As Integer, ByVal strORDERNUM_REQ As String, ByVal strBF_OR_OI As String, ByVal strCASH_OR_ACCOUNT As String, ByVal strRRP_DISPLAY As String, ByVal decACCOUNT_FEE As Decimal, ByVal dtLAST_STATEMENT As Date, ByVal intMATRIX_COUNT As Integer, ByVal shtLEAD_TIME As Short, ByVal strCHEQUE_NAME As String, ByVal strBANK_NAME As String, ByVal strBANK_BRANCH As String, ByVal strBANK_ACCOUNT As String, ByVal strACCOUNT_NUMBER As String, ByVal intNUMBER_VEHICLES As Integer, ByVal strCOMMENTS As String, ByVal strEFT As String, ByVal shtPRINTER_NUMBER As Short, ByVal strDRIVERS_LICENCE As String, ByVal strLICENCE_EXPIRY As String, ByVal dtDATE_OF_BIRTH As Date, ByVal decFLOORPLAN_AMT As Decimal, ByVal strABN As String, ByVal strNOT_GST_REG As String, ByVal strDEALER_LICENCE As String, ByVal strINACTIVE As String, ByVal strDISPLAY_NAME As String, ByVal strPRICE_INC_GST As String, ByVal shtORDER_NUM_QTY As Short, ByVal strGENDER As String, ByVal strPRIVACY As String, ByVal strUSE_BACKORDER As String, ByVal strCASH_PRINT_OPT As String, ByVal strCODE2 As String, ByVal dtZERO_DATE As Date, ByVal intSALETYPE_ID As Integer, ByVal strSOURCE As String, ByVal strCUSTOMERSTATUS As String, ByVal decAMOUNT1 As Decimal, ByVal decAMOUNT2 As Decimal, ByVal decAMOUNT3 As Decimal, ByVal strPRINT_BPAY As String, ByVal strBPAY_REFERENCE As String, ByVal strBPAY_TYPE As String, ByVal intLOYALCAM_ID As Integer, ByVal strLOYALTY_MEMNUM As String, ByVal decLOY_POINTS_ACCUM As Decimal, ByVal strLOY_QUAL_TO_REDEEM As String, ByVal dtDT_LASTUPDATED As Date, ByVal strLABOUR_PRICE_CODE As String, ByVal strIS_COMPANY As String, ByVal strPERMS_ALLOWED As String, ByVal strSTREET_COUNTRY As String, ByVal strPOSTAL_COUNTRY As String, ByVal strDEL_COUNTRY As String, ByVal strOSO_UID As String, ByVal strOSO_PWD As String, ByVal intOSO_WAU_Rec As Integer, ByVal strOSO_Active As String, ByVal intCO_EXT_ID As Integer, ByVal strSERVER_ERROR As String, ByVal intSYNC_TOKEN As Nullable(Of Integer), ByVal intSYNC_NEW_REC As Nullable(Of Integer))
        ' Create SQL UPDATE query
        Const strUPDATE As String = _
            "UPDATE [ACCOUNT] SET " & _
            "[COMPANY_ID] = @COMPANY_ID, " & _
            "[BRANCH_ID] = @BRANCH_ID, " & _
            "[ID] = @ID, " & _
            "[ACAREA_ID] = @ACAREA_ID, " & _
            "[ACGROUP_ID] = @ACGROUP_ID, " & _
            "[CODE] = @CODE, " & _
            "[DESC] = @DESC, " & _
            "[DATE_CREATED] = @DATE_CREATED, " & _
            "[OPENING_BALANCE] = @OPENING_BALANCE, " & _
            "[CURRENT_BALANCE] = @CURRENT_BALANCE, " & _
            "[CREDIT_RETURN] = @CREDIT_RETURN, " & _
            "[TYPE] = @TYPE, " & _
            "[GLCHART_ID] = @GLCHART_ID, " & _
            "[INTERNAL] = @INTERNAL, " & _
            "[BILLING_ACCOUNT] = @BILLING_ACCOUNT, " & _
            "[STREET_ADDRESS] = @STREET_ADDRESS, " & _
            "[STREET_SUBURB] = @STREET_SUBURB, " & _
            "[STREET_STATE] = @STREET_STATE, " & _
            "[STREET_POSTCODE] = @STREET_POSTCODE, " & _
            "[POSTAL_ADDRESS] = @POSTAL_ADDRESS, " & _
            "[POSTAL_SUBURB] = @POSTAL_SUBURB, " & _
            "[POSTAL_STATE] = @POSTAL_STATE, " & _
            "[POSTAL_POSTCODE] = @POSTAL_POSTCODE, " & _
            "[DEL_ADDRESS] = @DEL_ADDRESS, " & _
            "[DEL_SUBURB] = @DEL_SUBURB, " & _
            "[DEL_STATE] = @DEL_STATE, " & _
            "[DEL_POSTCODE] = @DEL_POSTCODE, " & _
            "[REFERENCE] = @REFERENCE, " & _
            "[CREDLIMIT_TYPE] = @CREDLIMIT_TYPE, " & _
            "[CREDLIMIT_AMT] = @CREDLIMIT_AMT, " & _
            "[CREDLIMIT_DAYS] = @CREDLIMIT_DAYS, " & _
            "[CREDLIMIT_STOP] = @CREDLIMIT_STOP, " & _
            "[TAX_EXEMPT_NUM] = @TAX_EXEMPT_NUM, " & _
            "[RETAIL_WSALE] = @RETAIL_WSALE, " & _
            "[SALES_AREA] = @SALES_AREA, " & _
            "[DELIVERY_AMT] = @DELIVERY_AMT, " & _
            "[PRICE_CODE] = @PRICE_CODE, " & _
            "[ORDERNUM_REQ] = @ORDERNUM_REQ, " & _
            "[BF_OR_OI] = @BF_OR_OI, " & _
            "[CASH_OR_ACCOUNT] = @CASH_OR_ACCOUNT, " & _
            "[RRP_DISPLAY] = @RRP_DISPLAY, " & _
            "[ACCOUNT_FEE] = @ACCOUNT_FEE, " & _
            "[LAST_STATEMENT] = @LAST_STATEMENT, " & _
            "[MATRIX_COUNT] = @MATRIX_COUNT, " & _
            "[LEAD_TIME] = @LEAD_TIME, " & _
            "[CHEQUE_NAME] = @CHEQUE_NAME, " & _
            "[BANK_NAME] = @BANK_NAME, " & _
            "[BANK_BRANCH] = @BANK_BRANCH, " & _
            "[BANK_ACCOUNT] = @BANK_ACCOUNT, " & _
            "[ACCOUNT_NUMBER] = @ACCOUNT_NUMBER, " & _
            "[NUMBER_VEHICLES] = @NUMBER_VEHICLES, " & _
            "[COMMENTS] = @COMMENTS, " & _
            "[EFT] = @EFT, " & _
            "[PRINTER_NUMBER] = @PRINTER_NUMBER, " & _
            "[DRIVERS_LICENCE] = @DRIVERS_LICENCE, " & _
            "[LICENCE_EXPIRY] = @LICENCE_EXPIRY, " & _
            "[DATE_OF_BIRTH] = @DATE_OF_BIRTH, " & _
            "[FLOORPLAN_AMT] = @FLOORPLAN_AMT, " & _
            "[ABN] = @ABN, " & _
            "[NOT_GST_REG] = @NOT_GST_REG, " & _
            "[DEALER_LICENCE] = @DEALER_LICENCE, " & _
            "[INACTIVE] = @INACTIVE, " & _
            "[DISPLAY_NAME] = @DISPLAY_NAME, " & _
            "[PRICE_INC_GST] = @PRICE_INC_GST, " & _
            "[ORDER_NUM_QTY] = @ORDER_NUM_QTY, " & _
            "[GENDER] = @GENDER, " & _
            "[PRIVACY] = @PRIVACY, " & _
            "[USE_BACKORDER] = @USE_BACKORDER, " & _
            "[CASH_PRINT_OPT] = @CASH_PRINT_OPT, " & _
            "[CODE2] = @CODE2, " & _
            "[ZERO_DATE] = @ZERO_DATE, " & _
            "[SALETYPE_ID] = @SALETYPE_ID, " & _
            "[SOURCE] = @SOURCE, " & _
            "[CUSTOMERSTATUS] = @CUSTOMERSTATUS, " & _
            "[AMOUNT1] = @AMOUNT1, " & _
            "[AMOUNT2] = @AMOUNT2, " & _
            "[AMOUNT3] = @AMOUNT3, " & _
            "[PRINT_BPAY] = @PRINT_BPAY, " & _
            "[BPAY_REFERENCE] = @BPAY_REFERENCE, " & _
            "[BPAY_TYPE] = @BPAY_TYPE, " & _
            "[LOYALCAM_ID] = @LOYALCAM_ID, " & _
            "[LOYALTY_MEMNUM] = @LOYALTY_MEMNUM, " & _
            "[LOY_POINTS_ACCUM] = @LOY_POINTS_ACCUM, " & _
            "[LOY_QUAL_TO_REDEEM] = @LOY_QUAL_TO_REDEEM, " & _
            "[DT_LASTUPDATED] = @DT_LASTUPDATED, " & _
            "[LABOUR_PRICE_CODE] = @LABOUR_PRICE_CODE, " & _
            "[IS_COMPANY] = @IS_COMPANY, " & _
            "[PERMS_ALLOWED] = @PERMS_ALLOWED, " & _
            "[STREET_COUNTRY] = @STREET_COUNTRY, " & _
            "[POSTAL_COUNTRY] = @POSTAL_COUNTRY, " & _
            "[DEL_COUNTRY] = @DEL_COUNTRY, " & _
            "[OSO_UID] = @OSO_UID, " & _
            "[OSO_PWD] = @OSO_PWD, " & _
            "[OSO_WAU_Rec] = @OSO_WAU_Rec, " & _
            "[OSO_Active] = @OSO_Active, " & _
            "[CO_EXT_ID] = @CO_EXT_ID, " & _
            "[SERVER_ERROR] = @SERVER_ERROR, " & _
            "[SYNC_TOKEN] = @SYNC_TOKEN, " & _
            "[SYNC_NEW_REC] = @SYNC_NEW_REC " & _
            "WHERE [RECNUM] = @RECNUM"

        ' Wrap database calls in Try/Catch statements
        Try
            ' Create command for retrieving data
            Using scCommand As New SqlCommand(strUPDATE, scConnection, stTransaction)

                ' Add parameters
                scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                ' The statement runs on scConnection inside stTransaction, so the connection must
                ' already be open and any transaction must come from that same connection; nothing
                ' here opens, commits or rolls back. The rows-affected count from ExecuteNonQuery
                ' is discarded, so a RECNUM that matches no row finishes without error and changes
                ' nothing.
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = CType(intCOMPANY_ID, Integer)
                ' Parameters bind by name, so the order of these Add calls does not matter.
                ' However, each @name used in strUPDATE must be added exactly once, or the server
                ' reports an undeclared variable and the update fails.
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = CType(intBRANCH_ID, Integer)
                ' ID is rewritten along with the other columns, while the row is found only by
                ' RECNUM, so this call can change a row's ID. Passing an out-of-date ID overwrites
                ' the stored one.
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = CType(intID, Integer)
                ' An Integer argument can never be Nothing, because a caller passing Nothing gets
                ' 0. These Int columns are therefore written as zero, and this overload cannot set
                ' them to NULL.
                scCommand.Parameters.Add("@ACAREA_ID", SqlDbType.Int).Value = CType(intACAREA_ID, Integer)
                ' Area, group and other ID values are sent with no lookup in any other table. If
                ' the database enforces a key on them, a bad ID makes the single UPDATE statement
                ' fail and none of the row's columns change.
                scCommand.Parameters.Add("@ACGROUP_ID", SqlDbType.Int).Value = CType(intACGROUP_ID, Integer)
                ' CODE, DESC, DISPLAY_NAME and CODE2, plus the two Nullable sync values, turn
                ' Nothing into DBNull here; any other argument left as Nothing is sent as DBNull
                ' below.
                If strCODE Is Nothing Then
                    scCommand.Parameters.Add("@CODE", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    ' VarChar without a Size takes its length from the string, so an empty string
                    ' is stored as empty text rather than NULL; only Nothing becomes NULL.
                    scCommand.Parameters.Add("@CODE", SqlDbType.VarChar).Value = CType(strCODE, String)
                End If
                If strDESC Is Nothing Then
                    ' DESC is a reserved SQL keyword, which is why strUPDATE brackets it as
                    ' [DESC]; the parameter name @DESC needs no brackets.
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = CType(strDESC, String)
                End If
                ' DateTime parameters take the SQL Server datetime range. The default, unset Date
                ' value lies outside that range, so passing it for any date argument makes the
                ' statement fail.
                scCommand.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = CType(dtDATE_CREATED, Date)
                ' Decimal parameters carry no precision or scale, so SqlClient derives them from
                ' each value. For example, 12.50D is sent with scale 2.
                scCommand.Parameters.Add("@OPENING_BALANCE", SqlDbType.Decimal).Value = CType(decOPENING_BALANCE, Decimal)
                ' Balances are written exactly as passed, and the current row is never read. A
                ' caller that computes CURRENT_BALANCE from an earlier read therefore overwrites
                ' any change made to it since.
                scCommand.Parameters.Add("@CURRENT_BALANCE", SqlDbType.Decimal).Value = CType(decCURRENT_BALANCE, Decimal)
                ' CREDIT_RETURN is likewise overwritten, not adjusted, so it holds only what the
                ' caller passes in.
                scCommand.Parameters.Add("@CREDIT_RETURN", SqlDbType.Decimal).Value = CType(decCREDIT_RETURN, Decimal)
                ' Char and VarChar are non-Unicode types, so each string is converted to the
                ' column's code page on the way in. A character with no equivalent there is not
                ' stored as typed.
                scCommand.Parameters.Add("@TYPE", SqlDbType.Char).Value = CType(strTYPE, String)
                scCommand.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = CType(intGLCHART_ID, Integer)
                ' Flag-style Char values such as INTERNAL are passed as raw strings. No check
                ' limits them to particular letters, so any text the column accepts is stored.
                scCommand.Parameters.Add("@INTERNAL", SqlDbType.Char).Value = CType(strINTERNAL, String)
                ' BILLING_ACCOUNT is an Integer written without any lookup, so nothing here
                ' confirms it refers to another ACCOUNT row.
                scCommand.Parameters.Add("@BILLING_ACCOUNT", SqlDbType.Int).Value = CType(intBILLING_ACCOUNT, Integer)
                ' The street, postal and delivery groups each send their own four VarChar values,
                ' and none is copied from another. A caller wanting the same address in several
                ' groups must pass it for each.
                scCommand.Parameters.Add("@STREET_ADDRESS", SqlDbType.VarChar).Value = CType(strSTREET_ADDRESS, String)
                scCommand.Parameters.Add("@STREET_SUBURB", SqlDbType.VarChar).Value = CType(strSTREET_SUBURB, String)
                scCommand.Parameters.Add("@STREET_STATE", SqlDbType.VarChar).Value = CType(strSTREET_STATE, String)
                scCommand.Parameters.Add("@STREET_POSTCODE", SqlDbType.VarChar).Value = CType(strSTREET_POSTCODE, String)
                scCommand.Parameters.Add("@POSTAL_ADDRESS", SqlDbType.VarChar).Value = CType(strPOSTAL_ADDRESS, String)
                scCommand.Parameters.Add("@POSTAL_SUBURB", SqlDbType.VarChar).Value = CType(strPOSTAL_SUBURB, String)
                scCommand.Parameters.Add("@POSTAL_STATE", SqlDbType.VarChar).Value = CType(strPOSTAL_STATE, String)
                scCommand.Parameters.Add("@POSTAL_POSTCODE", SqlDbType.VarChar).Value = CType(strPOSTAL_POSTCODE, String)
                scCommand.Parameters.Add("@DEL_ADDRESS", SqlDbType.VarChar).Value = CType(strDEL_ADDRESS, String)
                scCommand.Parameters.Add("@DEL_SUBURB", SqlDbType.VarChar).Value = CType(strDEL_SUBURB, String)
                scCommand.Parameters.Add("@DEL_STATE", SqlDbType.VarChar).Value = CType(strDEL_STATE, String)
                scCommand.Parameters.Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = CType(strDEL_POSTCODE, String)
                scCommand.Parameters.Add("@REFERENCE", SqlDbType.VarChar).Value = CType(strREFERENCE, String)
                ' The credit-limit type, amount, days and stop flag are written independently.
                ' Nothing here checks that they agree, so the caller must keep them consistent.
                scCommand.Parameters.Add("@CREDLIMIT_TYPE", SqlDbType.Char).Value = CType(strCREDLIMIT_TYPE, String)
                ' The amount is sent as given. A value too large for the column's precision makes
                ' the server fail the statement, and that error reaches the caller wrapped in the
                ' ApplicationException built in the Catch below.
                scCommand.Parameters.Add("@CREDLIMIT_AMT", SqlDbType.Decimal).Value = CType(decCREDLIMIT_AMT, Decimal)
                ' Short matches the smallint range, so these SmallInt parameters cannot overflow
                ' on the way to the server.
                scCommand.Parameters.Add("@CREDLIMIT_DAYS", SqlDbType.SmallInt).Value = CType(shtCREDLIMIT_DAYS, Short)
                ' CREDLIMIT_STOP is stored as passed; this method never sets it from CREDLIMIT_AMT
                ' or CURRENT_BALANCE, whatever their values.
                scCommand.Parameters.Add("@CREDLIMIT_STOP", SqlDbType.Char).Value = CType(strCREDLIMIT_STOP, String)
                scCommand.Parameters.Add("@TAX_EXEMPT_NUM", SqlDbType.VarChar).Value = CType(strTAX_EXEMPT_NUM, String)
                scCommand.Parameters.Add("@RETAIL_WSALE", SqlDbType.Char).Value = CType(strRETAIL_WSALE, String)
                scCommand.Parameters.Add("@SALES_AREA", SqlDbType.VarChar).Value = CType(strSALES_AREA, String)
                scCommand.Parameters.Add("@DELIVERY_AMT", SqlDbType.Decimal).Value = CType(decDELIVERY_AMT, Decimal)
                scCommand.Parameters.Add("@PRICE_CODE", SqlDbType.Int).Value = CType(intPRICE_CODE, Integer)
                scCommand.Parameters.Add("@ORDERNUM_REQ", SqlDbType.Char).Value = CType(strORDERNUM_REQ, String)
                scCommand.Parameters.Add("@BF_OR_OI", SqlDbType.Char).Value = CType(strBF_OR_OI, String)
                scCommand.Parameters.Add("@CASH_OR_ACCOUNT", SqlDbType.Char).Value = CType(strCASH_OR_ACCOUNT, String)
                scCommand.Parameters.Add("@RRP_DISPLAY", SqlDbType.Char).Value = CType(strRRP_DISPLAY, String)
                ' ACCOUNT_FEE is written as a stored amount only; no fee is charged or posted by
                ' this method.
                scCommand.Parameters.Add("@ACCOUNT_FEE", SqlDbType.Decimal).Value = CType(decACCOUNT_FEE, Decimal)
                ' A Date argument cannot be Nothing, so this overload has no way to store NULL in
                ' LAST_STATEMENT or the other DateTime columns. For that, use the ParamArray
                ' overload with DBNull.Value as a parameter value.
                scCommand.Parameters.Add("@LAST_STATEMENT", SqlDbType.DateTime).Value = CType(dtLAST_STATEMENT, Date)
                scCommand.Parameters.Add("@MATRIX_COUNT", SqlDbType.Int).Value = CType(intMATRIX_COUNT, Integer)
                ' LEAD_TIME and the other SmallInt values arrive as Short. The narrowing from a
                ' larger Integer, and any overflow it raises, therefore happens in the caller
                ' before this method runs.
                scCommand.Parameters.Add("@LEAD_TIME", SqlDbType.SmallInt).Value = CType(shtLEAD_TIME, Short)
                scCommand.Parameters.Add("@CHEQUE_NAME", SqlDbType.VarChar).Value = CType(strCHEQUE_NAME, String)
                scCommand.Parameters.Add("@BANK_NAME", SqlDbType.VarChar).Value = CType(strBANK_NAME, String)
                scCommand.Parameters.Add("@BANK_BRANCH", SqlDbType.VarChar).Value = CType(strBANK_BRANCH, String)
                ' BANK_ACCOUNT, ACCOUNT_NUMBER and the other bank fields are VarChar, so leading
                ' zeros in them are kept exactly as passed.
                scCommand.Parameters.Add("@BANK_ACCOUNT", SqlDbType.VarChar).Value = CType(strBANK_ACCOUNT, String)
                scCommand.Parameters.Add("@ACCOUNT_NUMBER", SqlDbType.VarChar).Value = CType(strACCOUNT_NUMBER, String)
                scCommand.Parameters.Add("@NUMBER_VEHICLES", SqlDbType.Int).Value = CType(intNUMBER_VEHICLES, Integer)
                ' If COMMENTS, or any other string, is longer than its column allows, the server
                ' rejects the whole update with a truncation error instead of storing part of it.
                scCommand.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = CType(strCOMMENTS, String)
                scCommand.Parameters.Add("@EFT", SqlDbType.Char).Value = CType(strEFT, String)
                scCommand.Parameters.Add("@PRINTER_NUMBER", SqlDbType.SmallInt).Value = CType(shtPRINTER_NUMBER, Short)
                scCommand.Parameters.Add("@DRIVERS_LICENCE", SqlDbType.VarChar).Value = CType(strDRIVERS_LICENCE, String)
                ' LICENCE_EXPIRY is text, not a DateTime, so it is stored exactly as passed with
                ' no range or format check, unlike DATE_OF_BIRTH on the next line.
                scCommand.Parameters.Add("@LICENCE_EXPIRY", SqlDbType.VarChar).Value = CType(strLICENCE_EXPIRY, String)
                scCommand.Parameters.Add("@DATE_OF_BIRTH", SqlDbType.DateTime).Value = CType(dtDATE_OF_BIRTH, Date)
                scCommand.Parameters.Add("@FLOORPLAN_AMT", SqlDbType.Decimal).Value = CType(decFLOORPLAN_AMT, Decimal)
                ' ABN is passed through as text; no format or check-digit test happens here.
                scCommand.Parameters.Add("@ABN", SqlDbType.VarChar).Value = CType(strABN, String)
                ' NOT_GST_REG and PRICE_INC_GST are stored as flags only; no amount in this
                ' statement is recomputed from them.
                scCommand.Parameters.Add("@NOT_GST_REG", SqlDbType.Char).Value = CType(strNOT_GST_REG, String)
                scCommand.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = CType(strDEALER_LICENCE, String)
                ' INACTIVE is only stored. The row stays in the table, and RECNUM still finds it
                ' whatever this flag holds.
                scCommand.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = CType(strINACTIVE, String)
                If strDISPLAY_NAME Is Nothing Then
                    scCommand.Parameters.Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = CType(strDISPLAY_NAME, String)
                End If
                scCommand.Parameters.Add("@PRICE_INC_GST", SqlDbType.Char).Value = CType(strPRICE_INC_GST, String)
                scCommand.Parameters.Add("@ORDER_NUM_QTY", SqlDbType.SmallInt).Value = CType(shtORDER_NUM_QTY, Short)
                ' GENDER and PRIVACY are Char values passed straight through, with no list of
                ' allowed values enforced here.
                scCommand.Parameters.Add("@GENDER", SqlDbType.Char).Value = CType(strGENDER, String)
                scCommand.Parameters.Add("@PRIVACY", SqlDbType.Char).Value = CType(strPRIVACY, String)
                scCommand.Parameters.Add("@USE_BACKORDER", SqlDbType.Char).Value = CType(strUSE_BACKORDER, String)
                scCommand.Parameters.Add("@CASH_PRINT_OPT", SqlDbType.Char).Value = CType(strCASH_PRINT_OPT, String)
                If strCODE2 Is Nothing Then
                    ' CODE2 is sent as Char, whereas CODE is VarChar. The Nothing test still makes
                    ' a missing CODE2 NULL, while an empty string is written as an empty value
                    ' rather than NULL.
                    scCommand.Parameters.Add("@CODE2", SqlDbType.Char).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@CODE2", SqlDbType.Char).Value = CType(strCODE2, String)
                End If
                ' ZERO_DATE is a DateTime like the others, so its value must also lie in the
                ' datetime range. The SQL datetime type also rounds the time part to steps of
                ' about 3 milliseconds, so the stored time can differ slightly from the one
                ' passed.
                scCommand.Parameters.Add("@ZERO_DATE", SqlDbType.DateTime).Value = CType(dtZERO_DATE, Date)
                scCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = CType(intSALETYPE_ID, Integer)
                scCommand.Parameters.Add("@SOURCE", SqlDbType.Char).Value = CType(strSOURCE, String)
                scCommand.Parameters.Add("@CUSTOMERSTATUS", SqlDbType.Char).Value = CType(strCUSTOMERSTATUS, String)
                ' AMOUNT1, AMOUNT2 and AMOUNT3 are three separate Decimal columns written side by
                ' side; none is derived from another here.
                scCommand.Parameters.Add("@AMOUNT1", SqlDbType.Decimal).Value = CType(decAMOUNT1, Decimal)
                scCommand.Parameters.Add("@AMOUNT2", SqlDbType.Decimal).Value = CType(decAMOUNT2, Decimal)
                scCommand.Parameters.Add("@AMOUNT3", SqlDbType.Decimal).Value = CType(decAMOUNT3, Decimal)
                scCommand.Parameters.Add("@PRINT_BPAY", SqlDbType.Char).Value = CType(strPRINT_BPAY, String)
                scCommand.Parameters.Add("@BPAY_REFERENCE", SqlDbType.Char).Value = CType(strBPAY_REFERENCE, String)
                scCommand.Parameters.Add("@BPAY_TYPE", SqlDbType.Char).Value = CType(strBPAY_TYPE, String)
                scCommand.Parameters.Add("@LOYALCAM_ID", SqlDbType.Int).Value = CType(intLOYALCAM_ID, Integer)
                scCommand.Parameters.Add("@LOYALTY_MEMNUM", SqlDbType.Char).Value = CType(strLOYALTY_MEMNUM, String)
                ' The points total replaces the stored value rather than being added to it, so the
                ' caller supplies the new total.
                scCommand.Parameters.Add("@LOY_POINTS_ACCUM", SqlDbType.Decimal).Value = CType(decLOY_POINTS_ACCUM, Decimal)
                scCommand.Parameters.Add("@LOY_QUAL_TO_REDEEM", SqlDbType.Char).Value = CType(strLOY_QUAL_TO_REDEEM, String)
                ' DT_LASTUPDATED comes from the argument, not from the server clock. Nothing here
                ' sets it to the current time, so the caller decides what timestamp the row
                ' carries.
                scCommand.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = CType(dtDT_LASTUPDATED, Date)
                ' LABOUR_PRICE_CODE is Char while PRICE_CODE above is Int, so the two codes travel
                ' to the server as different types.
                scCommand.Parameters.Add("@LABOUR_PRICE_CODE", SqlDbType.Char).Value = CType(strLABOUR_PRICE_CODE, String)
                scCommand.Parameters.Add("@IS_COMPANY", SqlDbType.Char).Value = CType(strIS_COMPANY, String)
                scCommand.Parameters.Add("@PERMS_ALLOWED", SqlDbType.VarChar).Value = CType(strPERMS_ALLOWED, String)
                ' Each of the three address groups has its own country column, written separately
                ' from the four address parts above.
                scCommand.Parameters.Add("@STREET_COUNTRY", SqlDbType.VarChar).Value = CType(strSTREET_COUNTRY, String)
                scCommand.Parameters.Add("@POSTAL_COUNTRY", SqlDbType.VarChar).Value = CType(strPOSTAL_COUNTRY, String)
                scCommand.Parameters.Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = CType(strDEL_COUNTRY, String)
                scCommand.Parameters.Add("@OSO_UID", SqlDbType.Char).Value = CType(strOSO_UID, String)
                ' OSO_UID and OSO_PWD are written as Char values exactly as passed; this method
                ' applies no transformation to either.
                scCommand.Parameters.Add("@OSO_PWD", SqlDbType.Char).Value = CType(strOSO_PWD, String)
                scCommand.Parameters.Add("@OSO_WAU_Rec", SqlDbType.Int).Value = CType(intOSO_WAU_Rec, Integer)
                scCommand.Parameters.Add("@OSO_Active", SqlDbType.Char).Value = CType(strOSO_Active, String)
                scCommand.Parameters.Add("@CO_EXT_ID", SqlDbType.Int).Value = CType(intCO_EXT_ID, Integer)
                ' SERVER_ERROR has no Nothing test of its own. Passing Nothing leaves Value empty
                ' until the sweep after the sync parameters, which then clears the column to NULL.
                scCommand.Parameters.Add("@SERVER_ERROR", SqlDbType.Char).Value = CType(strSERVER_ERROR, String)
                ' A Nullable argument without a value is stored as DBNull, which lets the sync
                ' columns be cleared. With a value, CType unwraps it to its Integer.
                If intSYNC_TOKEN.HasValue = False Then
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    ' CType on a Nullable(Of Integer) returns its value and would throw
                    ' InvalidOperationException if there were none. The HasValue test above keeps
                    ' the empty case away from this line.
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = CType(intSYNC_TOKEN, Integer)
                End If
                ' Same rule as SYNC_TOKEN. A missing value is stored as DBNull, not as zero.
                If intSYNC_NEW_REC.HasValue = False Then
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = CType(intSYNC_NEW_REC, Integer)
                End If

                ' SqlClient does not send a parameter whose Value is Nothing, so the server would
                ' report it as expected but not supplied. Replacing Nothing with DBNull here turns
                ' those arguments into NULLs instead of a failed update.
                For Each p As SqlParameter In scCommand.Parameters
                    ' Only Nothing is replaced. Value-type arguments such as an Integer 0 or a
                    ' Decimal 0D are never Nothing, so they stay as real zeros.
                    If p.Value Is Nothing Then p.Value = DBNull.Value
                Next

                ' Execute SQL
                scCommand.ExecuteNonQuery()

            End Using

        Catch excError As Threading.ThreadAbortException
            ' Ignore these exceptions

            Throw

        Catch excError As Exception
            ' Throw a more meaningful/readable exception

            Throw New ApplicationException("clsDbACCOUNT.Update: Error updating record in table ""ACCOUNT"": " & excError.Message, excError)

        End Try

    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter)

        ' Local objects
        Dim lstSetFields As New List(Of String)
        ' Columns appear in the SET list in argument order; @RECNUM picks the row. With no
        ' parameters the SET list is empty and the server rejects it. A repeated parameter name
        ' repeats a column and also fails when executed.
        Dim strUpdate As String

        ' ThreadAbortException is rethrown unchanged. Every other failure, including the name
        ' check below, comes out as an ApplicationException with the original exception as
        ' InnerException.
        Try
            ' Add set field expressions
            For Each pmTemp As SqlParameter In aspParams
                ' Checked before any SQL is built or run, so a bad name leaves the table
                ' untouched. The message then reaches the caller inside the wrapped exception.
                If Not pmTemp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmTemp.ParameterName)
                ' TrimStart removes every leading "@", so "@@CODE" would still give "[CODE] =
                ' @@CODE". The column name is taken straight from the parameter name, so it must
                ' match a real ACCOUNT column.
                If pmTemp.ParameterName <> "@RECNUM" Then lstSetFields.Add("[" & pmTemp.ParameterName.TrimStart("@"c) & "] = " & pmTemp.ParameterName)
            Next

            ' Create SQL UPDATE query
            strUpdate = "UPDATE [ACCOUNT] SET " & String.Join(", ", lstSetFields.ToArray) & " WHERE [RECNUM] = @RECNUM"

            ' Create command for retrieving data
            Using scCommand As New SqlCommand(strUpdate, scConnection, stTransaction)

                ' Add parameters
                scCommand.Parameters.AddRange(aspParams)

                ' Execute SQL
                scCommand.ExecuteNonQuery()

            End Using

        Catch excError As Threading.ThreadAbortException
            ' Ignore these exceptions

            Throw

        Catch excError As Exception
            ' Throw a more meaningful/readable exception

            Throw New ApplicationException("clsDbACCOUNT.Update: Error updating record in table ""ACCOUNT"": " & excError.Message, excError)

        End Try

    End Sub

    ' SQL functions

    Friend Shared Function GetDataRow() As clsDrACCOUNT

        ' Local objects
        Dim drResult As clsDrACCOUNT = Nothing

        ' SQL Query
        Const strQuery As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC] FROM [ACCOUNT]"

        ' Wrap database calls in Try/Catch statements
        Try
            ' Create connection to database
            Using scConnection As New SqlConnection(g_strConnectionString)

                ' Open connection to database
                scConnection.Open()

                ' Create command for retrieving data
                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' Create adapter for filling DataTable
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' Create DataTable
                        Using dtData As New clsDtACCOUNT

                            ' Retrieve data into DataTable
                            sdaAdapter.Fill(dtData)

                            ' Check that we actually returned a row
                            If dtData.Rows.Count > 0 Then
                                ' Return the first DataRow object only
                                drResult = CType(dtData.Rows(0), clsDrACCOUNT)
                            End If

                        End Using ' dtData
                    End Using ' sdaAdapter
                End Using ' scCommand

                ' Close connection to database
                scConnection.Close()

            End Using ' scConnection

        Catch excError As Threading.ThreadAbortException
            ' Ignore these exceptions

            Throw

        Catch excError As Exception
            ' Throw a more meaningful/readable exception

            Throw New ApplicationException("clsDbACCOUNT.GetDataRow: Error retrieving data from table ""ACCOUNT"": " & excError.Message, excError)

        End Try

        ' Return the single DataRow
        Return drResult

    End Function

End Class
