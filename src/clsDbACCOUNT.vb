' Adds one row to the SQL Server ACCOUNT table with a single parameterised INSERT whose command
' text is a fixed constant. Insert takes every column value as an argument, opens its own
' connection from g_strConnectionString, binds each argument to a typed SqlParameter whose name
' matches a placeholder in the VALUES list, and runs the statement once with ExecuteNonQuery. No
' state is kept between calls, because the connection and command live only inside Using blocks,
' so calls are independent and need only g_strConnectionString to be set first. Any failure other
' than a thread abort is rethrown as an ApplicationException that names the method and table and
' keeps the original exception as InnerException. With Option Strict On, assigning Integer,
' Decimal or Integer? arguments to Parameter.Value still compiles without casts, because Value is
' typed Object.
Option Strict On
Option Explicit On



Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbACCOUNT


    '------------------------------------------------------------------------
    '   Insert()
    '       Insert records into the SQL Server database
    '------------------------------------------------------------------------

    Friend Shared Sub Insert(ByVal intRECNUM As Integer, _
                            ByVal intCOMPANY_ID As Integer, _
                            ByVal intBRANCH_ID As Integer, _
                            ByVal intID As Integer, _
                            ByVal intACAREA_ID As Integer, _
                            ByVal intACGROUP_ID As Integer, _
                            ByVal strCODE As String, _
                            ByVal strDESC As String, _
                            ByVal dtDATE_CREATED As Date, _
                            ByVal decOPENING_BALANCE As Decimal, _
                            ByVal decCURRENT_BALANCE As Decimal, _
                            ByVal decCREDIT_RETURN As Decimal, _
                            ByVal strTYPE As String, _
                            ByVal intGLCHART_ID As Integer, _
                            ByVal strINTERNAL As String, _
                            ByVal intBILLING_ACCOUNT As Integer, _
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
                            ByVal shtCREDLIMIT_DAYS As Short, _
                            ByVal strCREDLIMIT_STOP As String, _
                            ByVal strTAX_EXEMPT_NUM As String, _
                            ByVal strRETAIL_WSALE As String, _
                            ByVal strSALES_AREA As String, _
                            ByVal decDELIVERY_AMT As Decimal, _
                            ByVal intPRICE_CODE As Integer, _
                            ByVal strORDERNUM_REQ As String, _
                            ByVal strBF_OR_OI As String, _
                            ByVal strCASH_OR_ACCOUNT As String, _
                            ByVal strRRP_DISPLAY As String, _
                            ByVal decACCOUNT_FEE As Decimal, _
                            ByVal dtLAST_STATEMENT As Date, _
                            ByVal intMATRIX_COUNT As Integer, _
                            ByVal shtLEAD_TIME As Short, _
                            ByVal strCHEQUE_NAME As String, _
                            ByVal strBANK_NAME As String, _
                            ByVal strBANK_BRANCH As String, _
                            ByVal strBANK_ACCOUNT As String, _
                            ByVal strACCOUNT_NUMBER As String, _
                            ByVal intNUMBER_VEHICLES As Integer, _
                            ByVal strCOMMENTS As String, _
                            ByVal strEFT As String, _
                            ByVal shtPRINTER_NUMBER As Short, _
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
                            ByVal shtORDER_NUM_QTY As Short, _
                            ByVal strGENDER As String, _
                            ByVal strPRIVACY As String, _
                            ByVal strUSE_BACKORDER As String, _
                            ByVal strCASH_PRINT_OPT As String, _
                            ByVal strCODE2 As String, _
                            ByVal dtZERO_DATE As Date, _
                            ByVal intSALETYPE_ID As Integer, _
                            ByVal strSOURCE As String, _
                            ByVal strCUSTOMERSTATUS As String, _
                            ByVal decAMOUNT1 As Decimal, _
                            ByVal decAMOUNT2 As Decimal, _
                            ByVal decAMOUNT3 As Decimal, _
                            ByVal strPRINT_BPAY As String, _
                            ByVal strBPAY_REFERENCE As String, _
                            ByVal strBPAY_TYPE As String, _
                            ByVal intLOYALCAM_ID As Integer, _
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
                            ByVal intOSO_WAU_Rec As Integer, _
                            ByVal strOSO_Active As String, _
                            ByVal intCO_EXT_ID As Integer, _
                            ByVal strSERVER_ERROR As String, _
                            ByVal intSYNC_TOKEN As Integer?, _
                            ByVal intSYNC_NEW_REC As Integer?)


        ' No argument value is ever concatenated into this text; values reach the server only
        ' through the @-named parameters. Columns pair with placeholders by position, so the nth
        ' name in the column list receives the nth placeholder in VALUES. Adding or moving a
        ' column means editing both lists at the same position and adding a matching
        ' Parameters.Add below. Every identifier is bracketed, which lets reserved words such as
        ' DESC and TYPE serve as column names.
        Const cstrSQL As String = "INSERT INTO [ACCOUNT] " _
                                    & "([RECNUM], " _
                                    & "[COMPANY_ID], " _
                                    & "[BRANCH_ID], " _
                                    & "[ID], " _
                                    & "[ACAREA_ID], " _
                                    & "[ACGROUP_ID], " _
                                    & "[CODE], " _
                                    & "[DESC], " _
                                    & "[DATE_CREATED], " _
                                    & "[OPENING_BALANCE], " _
                                    & "[CURRENT_BALANCE], " _
                                    & "[CREDIT_RETURN], " _
                                    & "[TYPE], " _
                                    & "[GLCHART_ID], " _
                                    & "[INTERNAL], " _
                                    & "[BILLING_ACCOUNT], " _
                                    & "[STREET_ADDRESS], " _
                                    & "[STREET_SUBURB], " _
                                    & "[STREET_STATE], " _
                                    & "[STREET_POSTCODE], " _
                                    & "[POSTAL_ADDRESS], " _
                                    & "[POSTAL_SUBURB], " _
                                    & "[POSTAL_STATE], " _
                                    & "[POSTAL_POSTCODE], " _
                                    & "[DEL_ADDRESS], " _
                                    & "[DEL_SUBURB], " _
                                    & "[DEL_STATE], " _
                                    & "[DEL_POSTCODE], " _
                                    & "[REFERENCE], " _
                                    & "[CREDLIMIT_TYPE], " _
                                    & "[CREDLIMIT_AMT], " _
                                    & "[CREDLIMIT_DAYS], " _
                                    & "[CREDLIMIT_STOP], " _
                                    & "[TAX_EXEMPT_NUM], " _
                                    & "[RETAIL_WSALE], " _
                                    & "[SALES_AREA], " _
                                    & "[DELIVERY_AMT], " _
                                    & "[PRICE_CODE], " _
                                    & "[ORDERNUM_REQ], " _
                                    & "[BF_OR_OI], " _
                                    & "[CASH_OR_ACCOUNT], " _
                                    & "[RRP_DISPLAY], " _
                                    & "[ACCOUNT_FEE], " _
                                    & "[LAST_STATEMENT], " _
                                    & "[MATRIX_COUNT], " _
                                    & "[LEAD_TIME], " _
                                    & "[CHEQUE_NAME], " _
                                    & "[BANK_NAME], " _
                                    & "[BANK_BRANCH], " _
                                    & "[BANK_ACCOUNT], " _
                                    & "[ACCOUNT_NUMBER], " _
                                    & "[NUMBER_VEHICLES], " _
                                    & "[COMMENTS], " _
                                    & "[EFT], " _
                                    & "[PRINTER_NUMBER], " _
                                    & "[DRIVERS_LICENCE], " _
                                    & "[LICENCE_EXPIRY], " _
                                    & "[DATE_OF_BIRTH], " _
                                    & "[FLOORPLAN_AMT], " _
                                    & "[ABN], " _
                                    & "[NOT_GST_REG], " _
                                    & "[DEALER_LICENCE], " _
                                    & "[INACTIVE], " _
                                    & "[DISPLAY_NAME], " _
                                    & "[PRICE_INC_GST], " _
                                    & "[ORDER_NUM_QTY], " _
                                    & "[GENDER], " _
                                    & "[PRIVACY], " _
                                    & "[USE_BACKORDER], " _
                                    & "[CASH_PRINT_OPT], " _
                                    & "[CODE2], " _
                                    & "[ZERO_DATE], " _
                                    & "[SALETYPE_ID], " _
                                    & "[SOURCE], " _
                                    & "[CUSTOMERSTATUS], " _
                                    & "[AMOUNT1], " _
                                    & "[AMOUNT2], " _
                                    & "[AMOUNT3], " _
                                    & "[PRINT_BPAY], " _
                                    & "[BPAY_REFERENCE], " _
                                    & "[BPAY_TYPE], " _
                                    & "[LOYALCAM_ID], " _
                                    & "[LOYALTY_MEMNUM], " _
                                    & "[LOY_POINTS_ACCUM], " _
                                    & "[LOY_QUAL_TO_REDEEM], " _
                                    & "[DT_LASTUPDATED], " _
                                    & "[LABOUR_PRICE_CODE], " _
                                    & "[IS_COMPANY], " _
                                    & "[PERMS_ALLOWED], " _
                                    & "[STREET_COUNTRY], " _
                                    & "[POSTAL_COUNTRY], " _
                                    & "[DEL_COUNTRY], " _
                                    & "[OSO_UID], " _
                                    & "[OSO_PWD], " _
                                    & "[OSO_WAU_Rec], " _
                                    & "[OSO_Active], " _
                                    & "[CO_EXT_ID], " _
                                    & "[SERVER_ERROR], " _
                                    & "[SYNC_TOKEN], " _
                                    & "[SYNC_NEW_REC]) " _
                               & "VALUES " _
                                    & "(@RECNUM, " _
                                    & "@COMPANY_ID, " _
                                    & "@BRANCH_ID, " _
                                    & "@ID, " _
                                    & "@ACAREA_ID, " _
                                    & "@ACGROUP_ID, " _
                                    & "@CODE, " _
                                    & "@DESC, " _
                                    & "@DATE_CREATED, " _
                                    & "@OPENING_BALANCE, " _
                                    & "@CURRENT_BALANCE, " _
                                    & "@CREDIT_RETURN, " _
                                    & "@TYPE, " _
                                    & "@GLCHART_ID, " _
                                    & "@INTERNAL, " _
                                    & "@BILLING_ACCOUNT, " _
                                    & "@STREET_ADDRESS, " _
                                    & "@STREET_SUBURB, " _
                                    & "@STREET_STATE, " _
                                    & "@STREET_POSTCODE, " _
                                    & "@POSTAL_ADDRESS, " _
                                    & "@POSTAL_SUBURB, " _
                                    & "@POSTAL_STATE, " _
                                    & "@POSTAL_POSTCODE, " _
                                    & "@DEL_ADDRESS, " _
                                    & "@DEL_SUBURB, " _
                                    & "@DEL_STATE, " _
                                    & "@DEL_POSTCODE, " _
                                    & "@REFERENCE, " _
                                    & "@CREDLIMIT_TYPE, " _
                                    & "@CREDLIMIT_AMT, " _
                                    & "@CREDLIMIT_DAYS, " _
                                    & "@CREDLIMIT_STOP, " _
                                    & "@TAX_EXEMPT_NUM, " _
                                    & "@RETAIL_WSALE, " _
                                    & "@SALES_AREA, " _
                                    & "@DELIVERY_AMT, " _
                                    & "@PRICE_CODE, " _
                                    & "@ORDERNUM_REQ, " _
                                    & "@BF_OR_OI, " _
                                    & "@CASH_OR_ACCOUNT, " _
                                    & "@RRP_DISPLAY, " _
                                    & "@ACCOUNT_FEE, " _
                                    & "@LAST_STATEMENT, " _
                                    & "@MATRIX_COUNT, " _
                                    & "@LEAD_TIME, " _
                                    & "@CHEQUE_NAME, " _
                                    & "@BANK_NAME, " _
                                    & "@BANK_BRANCH, " _
                                    & "@BANK_ACCOUNT, " _
                                    & "@ACCOUNT_NUMBER, " _
                                    & "@NUMBER_VEHICLES, " _
                                    & "@COMMENTS, " _
                                    & "@EFT, " _
                                    & "@PRINTER_NUMBER, " _
                                    & "@DRIVERS_LICENCE, " _
                                    & "@LICENCE_EXPIRY, " _
                                    & "@DATE_OF_BIRTH, " _
                                    & "@FLOORPLAN_AMT, " _
                                    & "@ABN, " _
                                    & "@NOT_GST_REG, " _
                                    & "@DEALER_LICENCE, " _
                                    & "@INACTIVE, " _
                                    & "@DISPLAY_NAME, " _
                                    & "@PRICE_INC_GST, " _
                                    & "@ORDER_NUM_QTY, " _
                                    & "@GENDER, " _
                                    & "@PRIVACY, " _
                                    & "@USE_BACKORDER, " _
                                    & "@CASH_PRINT_OPT, " _
                                    & "@CODE2, " _
                                    & "@ZERO_DATE, " _
                                    & "@SALETYPE_ID, " _
                                    & "@SOURCE, " _
                                    & "@CUSTOMERSTATUS, " _
                                    & "@AMOUNT1, " _
                                    & "@AMOUNT2, " _
                                    & "@AMOUNT3, " _
                                    & "@PRINT_BPAY, " _
                                    & "@BPAY_REFERENCE, " _
                                    & "@BPAY_TYPE, " _
                                    & "@LOYALCAM_ID, " _
                                    & "@LOYALTY_MEMNUM, " _
                                    & "@LOY_POINTS_ACCUM, " _
                                    & "@LOY_QUAL_TO_REDEEM, " _
                                    & "@DT_LASTUPDATED, " _
                                    & "@LABOUR_PRICE_CODE, " _
                                    & "@IS_COMPANY, " _
                                    & "@PERMS_ALLOWED, " _
                                    & "@STREET_COUNTRY, " _
                                    & "@POSTAL_COUNTRY, " _
                                    & "@DEL_COUNTRY, " _
                                    & "@OSO_UID, " _
                                    & "@OSO_PWD, " _
                                    & "@OSO_WAU_Rec, " _
                                    & "@OSO_Active, " _
                                    & "@CO_EXT_ID, " _
                                    & "@SERVER_ERROR, " _
                                    & "@SYNC_TOKEN, " _
                                    & "@SYNC_NEW_REC)"

        ' The Try covers opening the connection, binding the parameters and executing, so a
        ' failure at any of these stages reaches the handlers below. That includes an unreachable
        ' server, a bad value or a constraint violation.
        Try
            ' A fresh connection is created on each call. The Using disposes it at End Using even
            ' when an exception leaves the block, which hands it back to the SqlClient pool when
            ' pooling is on, as it is by default.
            Using SQLConn As New SqlConnection(g_strConnectionString)
                ' The connection is opened before any parameter is bound, so a connection failure
                ' is reported before any argument is looked at.
                SQLConn.Open()
                ' No transaction is attached to the command, so the insert commits by itself as
                ' soon as ExecuteNonQuery returns without error.
                Using cmdTemp As New SqlCommand(cstrSQL, SQLConn)
                    ' SqlClient matches parameters to placeholders by name, not by the order of
                    ' these Add calls, so each name string must equal its placeholder in cstrSQL
                    ' exactly. A placeholder left without a parameter makes the execute fail.
                    cmdTemp.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    ' Company and branch ids are plain Integers, so this method can never write
                    ' NULL to them; a 0 passed in is stored as 0.
                    cmdTemp.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    cmdTemp.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    ' ID and RECNUM both come from the caller, and nothing here generates or
                    ' checks them. If the table's constraints reject a duplicate, the error
                    ' arrives as the wrapped ApplicationException.
                    cmdTemp.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                    cmdTemp.Parameters.Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                    ' ACAREA_ID and ACGROUP_ID follow the same rule as the other Integer ids:
                    ' never NULL, and stored exactly as given.
                    cmdTemp.Parameters.Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID

                    ' CODE is one of four string columns with an explicit Nothing check. A Nothing
                    ' argument becomes DBNull.Value, so the column is written as SQL NULL. An
                    ' empty string "" is not Nothing under Is, so it is stored as an empty
                    ' varchar.
                    If strCODE Is Nothing Then
                        ' DBNull.Value is the value SqlClient sends as SQL NULL; the parameter
                        ' keeps its VarChar type.
                        cmdTemp.Parameters.Add("@CODE", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        ' No Size is given, so SqlClient sizes the parameter from the string; for
                        ' example, "ABC123" goes out as a 6-character varchar.
                        cmdTemp.Parameters.Add("@CODE", SqlDbType.VarChar).Value = strCODE
                    End If

                    ' DESC follows the same Nothing-to-NULL rule as CODE. The @DESC placeholder
                    ' needs no brackets, because parameter names are never read as keywords.
                    If strDESC Is Nothing Then
                        cmdTemp.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        ' A non-Nothing description is sent whole. If it is longer than the
                        ' column, the server rejects the insert with a truncation error, which
                        ' reaches the caller as the wrapped exception.
                        cmdTemp.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If

                    ' DateTime parameters accept only the SQL Server datetime range, 1753-01-01 to
                    ' 9999-12-31. A Date left at its default of 0001-01-01 is outside that range,
                    ' so the call fails with a SqlDateTime overflow and ends in the wrapped
                    ' ApplicationException. Every Date argument below carries the same
                    ' precondition, since none is checked or mapped to NULL.
                    cmdTemp.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
                    ' No Precision or Scale is set, so SqlClient derives them from each Decimal
                    ' value; for example, 1234.50 goes out as precision 6 and scale 2. The server
                    ' then converts it to the column's declared type, rounding extra decimals or
                    ' failing with an overflow if the integer part does not fit.
                    cmdTemp.Parameters.Add("@OPENING_BALANCE", SqlDbType.Decimal).Value = decOPENING_BALANCE
                    cmdTemp.Parameters.Add("@CURRENT_BALANCE", SqlDbType.Decimal).Value = decCURRENT_BALANCE
                    cmdTemp.Parameters.Add("@CREDIT_RETURN", SqlDbType.Decimal).Value = decCREDIT_RETURN
                    ' A Char parameter with no Size is sent at the length of its string, so "C"
                    ' travels as one character. TYPE has no Nothing check: only CODE, DESC,
                    ' DISPLAY_NAME and CODE2 map Nothing to DBNull, so callers pass a real string
                    ' for every other string column.
                    cmdTemp.Parameters.Add("@TYPE", SqlDbType.Char).Value = strTYPE
                    cmdTemp.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    ' INTERNAL, like TYPE, is an unchecked Char. The string given is sent as is,
                    ' and any limit on allowed values is enforced by the database, not here.
                    cmdTemp.Parameters.Add("@INTERNAL", SqlDbType.Char).Value = strINTERNAL
                    ' BILLING_ACCOUNT is a plain Integer, so whatever value is given, 0 included,
                    ' is stored rather than NULL.
                    cmdTemp.Parameters.Add("@BILLING_ACCOUNT", SqlDbType.Int).Value = intBILLING_ACCOUNT
                    ' The street, postal and delivery groups each bind address, suburb, state and
                    ' postcode as VarChar, in column-list order. Their country columns are bound
                    ' further down, after PERMS_ALLOWED.
                    cmdTemp.Parameters.Add("@STREET_ADDRESS", SqlDbType.VarChar).Value = strSTREET_ADDRESS
                    cmdTemp.Parameters.Add("@STREET_SUBURB", SqlDbType.VarChar).Value = strSTREET_SUBURB
                    cmdTemp.Parameters.Add("@STREET_STATE", SqlDbType.VarChar).Value = strSTREET_STATE
                    cmdTemp.Parameters.Add("@STREET_POSTCODE", SqlDbType.VarChar).Value = strSTREET_POSTCODE
                    cmdTemp.Parameters.Add("@POSTAL_ADDRESS", SqlDbType.VarChar).Value = strPOSTAL_ADDRESS
                    cmdTemp.Parameters.Add("@POSTAL_SUBURB", SqlDbType.VarChar).Value = strPOSTAL_SUBURB
                    cmdTemp.Parameters.Add("@POSTAL_STATE", SqlDbType.VarChar).Value = strPOSTAL_STATE
                    cmdTemp.Parameters.Add("@POSTAL_POSTCODE", SqlDbType.VarChar).Value = strPOSTAL_POSTCODE
                    cmdTemp.Parameters.Add("@DEL_ADDRESS", SqlDbType.VarChar).Value = strDEL_ADDRESS
                    cmdTemp.Parameters.Add("@DEL_SUBURB", SqlDbType.VarChar).Value = strDEL_SUBURB
                    cmdTemp.Parameters.Add("@DEL_STATE", SqlDbType.VarChar).Value = strDEL_STATE
                    cmdTemp.Parameters.Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = strDEL_POSTCODE
                    ' REFERENCE is VarChar with no length or Nothing check in this method.
                    cmdTemp.Parameters.Add("@REFERENCE", SqlDbType.VarChar).Value = strREFERENCE
                    ' The credit-limit group binds its type and stop values as Char, its amount as
                    ' Decimal and its days as SmallInt. Nothing here checks the values against
                    ' each other, so any combination the caller passes is stored as given.
                    cmdTemp.Parameters.Add("@CREDLIMIT_TYPE", SqlDbType.Char).Value = strCREDLIMIT_TYPE
                    cmdTemp.Parameters.Add("@CREDLIMIT_AMT", SqlDbType.Decimal).Value = decCREDLIMIT_AMT
                    ' Short maps onto SmallInt exactly (-32768 to 32767 on both sides), so binding
                    ' cannot raise a range error. The same holds for LEAD_TIME, PRINTER_NUMBER and
                    ' ORDER_NUM_QTY.
                    cmdTemp.Parameters.Add("@CREDLIMIT_DAYS", SqlDbType.SmallInt).Value = shtCREDLIMIT_DAYS
                    cmdTemp.Parameters.Add("@CREDLIMIT_STOP", SqlDbType.Char).Value = strCREDLIMIT_STOP
                    cmdTemp.Parameters.Add("@TAX_EXEMPT_NUM", SqlDbType.VarChar).Value = strTAX_EXEMPT_NUM
                    cmdTemp.Parameters.Add("@RETAIL_WSALE", SqlDbType.Char).Value = strRETAIL_WSALE
                    cmdTemp.Parameters.Add("@SALES_AREA", SqlDbType.VarChar).Value = strSALES_AREA
                    ' DELIVERY_AMT uses the same inferred precision as the balances. No sign is
                    ' checked, so negative amounts pass through unchanged.
                    cmdTemp.Parameters.Add("@DELIVERY_AMT", SqlDbType.Decimal).Value = decDELIVERY_AMT
                    cmdTemp.Parameters.Add("@PRICE_CODE", SqlDbType.Int).Value = intPRICE_CODE
                    ' ORDERNUM_REQ, BF_OR_OI, CASH_OR_ACCOUNT and RRP_DISPLAY are four unchecked
                    ' Char values, bound in the same order as their columns.
                    cmdTemp.Parameters.Add("@ORDERNUM_REQ", SqlDbType.Char).Value = strORDERNUM_REQ
                    cmdTemp.Parameters.Add("@BF_OR_OI", SqlDbType.Char).Value = strBF_OR_OI
                    cmdTemp.Parameters.Add("@CASH_OR_ACCOUNT", SqlDbType.Char).Value = strCASH_OR_ACCOUNT
                    cmdTemp.Parameters.Add("@RRP_DISPLAY", SqlDbType.Char).Value = strRRP_DISPLAY
                    ' ACCOUNT_FEE is another Decimal whose precision and scale are inferred from
                    ' the value.
                    cmdTemp.Parameters.Add("@ACCOUNT_FEE", SqlDbType.Decimal).Value = decACCOUNT_FEE
                    ' LAST_STATEMENT is a non-nullable Date, so this method cannot write NULL
                    ' here. The caller must pass a date inside the datetime range described at
                    ' DATE_CREATED.
                    cmdTemp.Parameters.Add("@LAST_STATEMENT", SqlDbType.DateTime).Value = dtLAST_STATEMENT
                    cmdTemp.Parameters.Add("@MATRIX_COUNT", SqlDbType.Int).Value = intMATRIX_COUNT
                    cmdTemp.Parameters.Add("@LEAD_TIME", SqlDbType.SmallInt).Value = shtLEAD_TIME
                    cmdTemp.Parameters.Add("@CHEQUE_NAME", SqlDbType.VarChar).Value = strCHEQUE_NAME
                    cmdTemp.Parameters.Add("@BANK_NAME", SqlDbType.VarChar).Value = strBANK_NAME
                    cmdTemp.Parameters.Add("@BANK_BRANCH", SqlDbType.VarChar).Value = strBANK_BRANCH
                    cmdTemp.Parameters.Add("@BANK_ACCOUNT", SqlDbType.VarChar).Value = strBANK_ACCOUNT
                    ' ACCOUNT_NUMBER is a VarChar that is separate from the integer ID and RECNUM;
                    ' nothing here ties them together.
                    cmdTemp.Parameters.Add("@ACCOUNT_NUMBER", SqlDbType.VarChar).Value = strACCOUNT_NUMBER
                    cmdTemp.Parameters.Add("@NUMBER_VEHICLES", SqlDbType.Int).Value = intNUMBER_VEHICLES
                    ' COMMENTS is sized from its text, so long comments are sent in full and only
                    ' the column width limits them.
                    cmdTemp.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
                    cmdTemp.Parameters.Add("@EFT", SqlDbType.Char).Value = strEFT
                    ' PRINTER_NUMBER is a Short bound as SmallInt, an exact match in range.
                    cmdTemp.Parameters.Add("@PRINTER_NUMBER", SqlDbType.SmallInt).Value = shtPRINTER_NUMBER
                    cmdTemp.Parameters.Add("@DRIVERS_LICENCE", SqlDbType.VarChar).Value = strDRIVERS_LICENCE
                    ' LICENCE_EXPIRY is bound as VarChar from a String, not as a date, so any text
                    ' the caller passes is stored with no date parsing or range check.
                    cmdTemp.Parameters.Add("@LICENCE_EXPIRY", SqlDbType.VarChar).Value = strLICENCE_EXPIRY
                    ' DATE_OF_BIRTH is bound as DateTime and carries the same range precondition
                    ' as DATE_CREATED; it cannot be left NULL through this method.
                    cmdTemp.Parameters.Add("@DATE_OF_BIRTH", SqlDbType.DateTime).Value = dtDATE_OF_BIRTH
                    cmdTemp.Parameters.Add("@FLOORPLAN_AMT", SqlDbType.Decimal).Value = decFLOORPLAN_AMT
                    cmdTemp.Parameters.Add("@ABN", SqlDbType.VarChar).Value = strABN
                    cmdTemp.Parameters.Add("@NOT_GST_REG", SqlDbType.Char).Value = strNOT_GST_REG
                    cmdTemp.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
                    ' INACTIVE is a Char passed as given. This method only inserts, so it never
                    ' changes the value after the row is written.
                    cmdTemp.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE

                    ' DISPLAY_NAME is the third string with the Nothing-to-DBNull mapping, so an
                    ' unset display name is stored as SQL NULL.
                    If strDISPLAY_NAME Is Nothing Then
                        cmdTemp.Parameters.Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        ' When a display name is present, it goes out as a VarChar sized to the
                        ' string.
                        cmdTemp.Parameters.Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = strDISPLAY_NAME
                    End If

                    cmdTemp.Parameters.Add("@PRICE_INC_GST", SqlDbType.Char).Value = strPRICE_INC_GST
                    ' ORDER_NUM_QTY is a Short bound as SmallInt, with no range loss.
                    cmdTemp.Parameters.Add("@ORDER_NUM_QTY", SqlDbType.SmallInt).Value = shtORDER_NUM_QTY
                    cmdTemp.Parameters.Add("@GENDER", SqlDbType.Char).Value = strGENDER
                    cmdTemp.Parameters.Add("@PRIVACY", SqlDbType.Char).Value = strPRIVACY
                    cmdTemp.Parameters.Add("@USE_BACKORDER", SqlDbType.Char).Value = strUSE_BACKORDER
                    ' PRICE_INC_GST through CASH_PRINT_OPT are unchecked Char values passed
                    ' through as given.
                    cmdTemp.Parameters.Add("@CASH_PRINT_OPT", SqlDbType.Char).Value = strCASH_PRINT_OPT

                    ' CODE2 maps Nothing to NULL like CODE does. Unlike CODE, it is bound as Char
                    ' rather than VarChar, so a present value is sent as fixed-length character
                    ' data sized to the string.
                    If strCODE2 Is Nothing Then
                        cmdTemp.Parameters.Add("@CODE2", SqlDbType.Char).Value = DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@CODE2", SqlDbType.Char).Value = strCODE2
                    End If

                    ' ZERO_DATE carries the same datetime range precondition as the other Date
                    ' arguments.
                    cmdTemp.Parameters.Add("@ZERO_DATE", SqlDbType.DateTime).Value = dtZERO_DATE
                    cmdTemp.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    ' SOURCE and CUSTOMERSTATUS are Char strings with no Nothing check.
                    cmdTemp.Parameters.Add("@SOURCE", SqlDbType.Char).Value = strSOURCE
                    cmdTemp.Parameters.Add("@CUSTOMERSTATUS", SqlDbType.Char).Value = strCUSTOMERSTATUS
                    ' AMOUNT1 to AMOUNT3 use the same inferred precision and scale as the balances
                    ' above.
                    cmdTemp.Parameters.Add("@AMOUNT1", SqlDbType.Decimal).Value = decAMOUNT1
                    cmdTemp.Parameters.Add("@AMOUNT2", SqlDbType.Decimal).Value = decAMOUNT2
                    cmdTemp.Parameters.Add("@AMOUNT3", SqlDbType.Decimal).Value = decAMOUNT3
                    cmdTemp.Parameters.Add("@PRINT_BPAY", SqlDbType.Char).Value = strPRINT_BPAY
                    cmdTemp.Parameters.Add("@BPAY_REFERENCE", SqlDbType.Char).Value = strBPAY_REFERENCE
                    cmdTemp.Parameters.Add("@BPAY_TYPE", SqlDbType.Char).Value = strBPAY_TYPE
                    ' LOYALCAM_ID is a plain Integer, so 0 is stored as 0 rather than as NULL.
                    cmdTemp.Parameters.Add("@LOYALCAM_ID", SqlDbType.Int).Value = intLOYALCAM_ID
                    cmdTemp.Parameters.Add("@LOYALTY_MEMNUM", SqlDbType.Char).Value = strLOYALTY_MEMNUM
                    ' LOY_POINTS_ACCUM is a Decimal, so fractional points such as 12.5 are passed
                    ' through, and the column's scale decides whether they are kept.
                    cmdTemp.Parameters.Add("@LOY_POINTS_ACCUM", SqlDbType.Decimal).Value = decLOY_POINTS_ACCUM
                    cmdTemp.Parameters.Add("@LOY_QUAL_TO_REDEEM", SqlDbType.Char).Value = strLOY_QUAL_TO_REDEEM
                    ' DT_LASTUPDATED comes from the caller rather than the server clock, so the
                    ' stored time is whatever Date value the caller passes.
                    cmdTemp.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                    cmdTemp.Parameters.Add("@LABOUR_PRICE_CODE", SqlDbType.Char).Value = strLABOUR_PRICE_CODE
                    cmdTemp.Parameters.Add("@IS_COMPANY", SqlDbType.Char).Value = strIS_COMPANY
                    ' PERMS_ALLOWED and the three country columns are the last VarChar strings.
                    ' The country values complete the street, postal and delivery groups bound
                    ' earlier.
                    cmdTemp.Parameters.Add("@PERMS_ALLOWED", SqlDbType.VarChar).Value = strPERMS_ALLOWED
                    cmdTemp.Parameters.Add("@STREET_COUNTRY", SqlDbType.VarChar).Value = strSTREET_COUNTRY
                    cmdTemp.Parameters.Add("@POSTAL_COUNTRY", SqlDbType.VarChar).Value = strPOSTAL_COUNTRY
                    cmdTemp.Parameters.Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = strDEL_COUNTRY
                    ' OSO_UID and OSO_PWD are bound as Char and stored exactly as passed; this
                    ' method applies no transformation to them.
                    cmdTemp.Parameters.Add("@OSO_UID", SqlDbType.Char).Value = strOSO_UID
                    cmdTemp.Parameters.Add("@OSO_PWD", SqlDbType.Char).Value = strOSO_PWD
                    ' OSO_WAU_Rec and CO_EXT_ID are plain Integers and never NULL.
                    cmdTemp.Parameters.Add("@OSO_WAU_Rec", SqlDbType.Int).Value = intOSO_WAU_Rec
                    cmdTemp.Parameters.Add("@OSO_Active", SqlDbType.Char).Value = strOSO_Active
                    cmdTemp.Parameters.Add("@CO_EXT_ID", SqlDbType.Int).Value = intCO_EXT_ID
                    ' SERVER_ERROR is the last unchecked Char string and is sent exactly as given.
                    cmdTemp.Parameters.Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR

                    ' The two sync columns take Integer?, so callers can leave them unset. A
                    ' Nothing value binds DBNull.Value, and the column is written as NULL.
                    If intSYNC_TOKEN Is Nothing Then
                        ' The parameter keeps SqlDbType.Int even when its value is DBNull, so the
                        ' server receives a typed NULL int.
                        cmdTemp.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' Assigning a non-empty Integer? to Value boxes only its underlying
                        ' Integer, so SqlClient receives a plain int; for example, a token holding
                        ' 42 is bound as 42.
                        cmdTemp.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                    End If

                    ' SYNC_NEW_REC follows the same rule. Nothing becomes NULL, while 0 is a
                    ' value, not Nothing, so it is stored as 0.
                    If intSYNC_NEW_REC Is Nothing Then
                        cmdTemp.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                    End If


                    ' The insert is sent once, and the affected-row count is discarded, so success
                    ' means only that no error was raised. A constraint violation, conversion
                    ' failure or datetime overflow surfaces here as an exception, and the single
                    ' statement writes no row.
                    cmdTemp.ExecuteNonQuery()
                End Using

                ' This explicit Close runs only on the normal path. If ExecuteNonQuery throws, it
                ' is skipped and End Using disposes the connection instead, so the connection is
                ' released either way.
                SQLConn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are caught first and rethrown with a bare Throw, which keeps the
            ' original exception and stack trace. As a result, the general handler below never
            ' wraps them.
            Throw
        Catch ex As Exception
            ' Every other exception is wrapped with context. A SqlException saying "Invalid object
            ' name" would surface as clsDbACCOUNT.Insert: Error inserting record to table
            ' "ACCOUNT": Invalid object name..., where the doubled quotes in the literal produce
            ' the single quote marks. The original is kept as InnerException, so callers can still
            ' read the SqlException's Number.
            Throw New ApplicationException("clsDbACCOUNT.Insert: Error inserting record to table ""ACCOUNT"": " & ex.Message, ex)
        End Try

    End Sub

End Class
