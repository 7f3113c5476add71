' Writes one row into the ACCOUNT table through a single shared Insert routine that takes every
' column value as its own argument. The caller supplies an SqlConnection, which the method uses
' but never opens, closes or disposes. Each argument is bound to a named SQL parameter of a fixed
' SqlDbType, and a few nullable inputs are turned into SQL NULL on the way. Errors other than a
' thread abort come back as an ApplicationException that names the method and the table and
' carries the original error as its inner exception. The class holds no state, so calls do not
' depend on each other or on any call order.
Partial Friend NotInheritable Class clsDbACCOUNT

#Region "Methods - Public"
    ''' <summary>
    ''' Inserts one ACCOUNT row and returns nothing, so success is shown only by the absence of an
    ''' exception. scConnection must already be open, because nothing here calls Open; a closed
    ''' connection makes ExecuteNonQuery throw InvalidOperationException, which reaches the caller
    ''' wrapped by the Catch below. The command is given no Transaction, and SqlClient refuses to
    ''' run a command without one on a connection that has a pending local transaction. Arguments
    ''' are positional, so two swapped values of the same type compile and get stored in each
    ''' other's columns.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal intRECNUM As Integer, _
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
                             ByVal intSYNC_TOKEN As Nullable(Of Integer), _
                             ByVal intSYNC_NEW_REC As Nullable(Of Integer))

        ' The Try covers building the text, binding every parameter and executing, so a failure in
        ' any of these steps leaves by the same wrapping Catch.
        Try
            ' Column names are bracketed so that DESC, a reserved word in T-SQL, parses as a
            ' column name; without the brackets on [DESC] the statement would not parse. Argument
            ' values never go into this text, only @-named placeholders, so the statement has the
            ' same shape whatever the arguments contain. Columns and placeholders pair up by
            ' position in the two lists, so a new column must be added at the same position in
            ' both. Every placeholder also needs a parameter of the same name added below, or SQL
            ' Server rejects the statement.
            Dim strSQL As String = "INSERT INTO [ACCOUNT] " & _
                                   "([RECNUM], " & _
                                   "[COMPANY_ID], " & _
                                   "[BRANCH_ID], " & _
                                   "[ID], " & _
                                   "[ACAREA_ID], " & _
                                   "[ACGROUP_ID], " & _
                                   "[CODE], " & _
                                   "[DESC], " & _
                                   "[DATE_CREATED], " & _
                                   "[OPENING_BALANCE], " & _
                                   "[CURRENT_BALANCE], " & _
                                   "[CREDIT_RETURN], " & _
                                   "[TYPE], " & _
                                   "[GLCHART_ID], " & _
                                   "[INTERNAL], " & _
                                   "[BILLING_ACCOUNT], " & _
                                   "[STREET_ADDRESS], " & _
                                   "[STREET_SUBURB], " & _
                                   "[STREET_STATE], " & _
                                   "[STREET_POSTCODE], " & _
                                   "[POSTAL_ADDRESS], " & _
                                   "[POSTAL_SUBURB], " & _
                                   "[POSTAL_STATE], " & _
                                   "[POSTAL_POSTCODE], " & _
                                   "[DEL_ADDRESS], " & _
                                   "[DEL_SUBURB], " & _
                                   "[DEL_STATE], " & _
                                   "[DEL_POSTCODE], " & _
                                   "[REFERENCE], " & _
                                   "[CREDLIMIT_TYPE], " & _
                                   "[CREDLIMIT_AMT], " & _
                                   "[CREDLIMIT_DAYS], " & _
                                   "[CREDLIMIT_STOP], " & _
                                   "[TAX_EXEMPT_NUM], " & _
                                   "[RETAIL_WSALE], " & _
                                   "[SALES_AREA], " & _
                                   "[DELIVERY_AMT], " & _
                                   "[PRICE_CODE], " & _
                                   "[ORDERNUM_REQ], " & _
                                   "[BF_OR_OI], " & _
                                   "[CASH_OR_ACCOUNT], " & _
                                   "[RRP_DISPLAY], " & _
                                   "[ACCOUNT_FEE], " & _
                                   "[LAST_STATEMENT], " & _
                                   "[MATRIX_COUNT], " & _
                                   "[LEAD_TIME], " & _
                                   "[CHEQUE_NAME], " & _
                                   "[BANK_NAME], " & _
                                   "[BANK_BRANCH], " & _
                                   "[BANK_ACCOUNT], " & _
                                   "[ACCOUNT_NUMBER], " & _
                                   "[NUMBER_VEHICLES], " & _
                                   "[COMMENTS], " & _
                                   "[EFT], " & _
                                   "[PRINTER_NUMBER], " & _
                                   "[DRIVERS_LICENCE], " & _
                                   "[LICENCE_EXPIRY], " & _
                                   "[DATE_OF_BIRTH], " & _
                                   "[FLOORPLAN_AMT], " & _
                                   "[ABN], " & _
                                   "[NOT_GST_REG], " & _
                                   "[DEALER_LICENCE], " & _
                                   "[INACTIVE], " & _
                                   "[DISPLAY_NAME], " & _
                                   "[PRICE_INC_GST], " & _
                                   "[ORDER_NUM_QTY], " & _
                                   "[GENDER], " & _
                                   "[PRIVACY], " & _
                                   "[USE_BACKORDER], " & _
                                   "[CASH_PRINT_OPT], " & _
                                   "[CODE2], " & _
                                   "[ZERO_DATE], " & _
                                   "[SALETYPE_ID], " & _
                                   "[SOURCE], " & _
                                   "[CUSTOMERSTATUS], " & _
                                   "[AMOUNT1], " & _
                                   "[AMOUNT2], " & _
                                   "[AMOUNT3], " & _
                                   "[PRINT_BPAY], " & _
                                   "[BPAY_REFERENCE], " & _
                                   "[BPAY_TYPE], " & _
                                   "[LOYALCAM_ID], " & _
                                   "[LOYALTY_MEMNUM], " & _
                                   "[LOY_POINTS_ACCUM], " & _
                                   "[LOY_QUAL_TO_REDEEM], " & _
                                   "[DT_LASTUPDATED], " & _
                                   "[LABOUR_PRICE_CODE], " & _
                                   "[IS_COMPANY], " & _
                                   "[PERMS_ALLOWED], " & _
                                   "[STREET_COUNTRY], " & _
                                   "[POSTAL_COUNTRY], " & _
                                   "[DEL_COUNTRY], " & _
                                   "[OSO_UID], " & _
                                   "[OSO_PWD], " & _
                                   "[OSO_WAU_Rec], " & _
                                   "[OSO_Active], " & _
                                   "[CO_EXT_ID], " & _
                                   "[SERVER_ERROR], " & _
                                   "[SYNC_TOKEN], " & _
                                   "[SYNC_NEW_REC]) " & _
                                   "VALUES " & _
                                   "(@RECNUM, " & _
                                   "@COMPANY_ID, " & _
                                   "@BRANCH_ID, " & _
                                   "@ID, " & _
                                   "@ACAREA_ID, " & _
                                   "@ACGROUP_ID, " & _
                                   "@CODE, " & _
                                   "@DESC, " & _
                                   "@DATE_CREATED, " & _
                                   "@OPENING_BALANCE, " & _
                                   "@CURRENT_BALANCE, " & _
                                   "@CREDIT_RETURN, " & _
                                   "@TYPE, " & _
                                   "@GLCHART_ID, " & _
                                   "@INTERNAL, " & _
                                   "@BILLING_ACCOUNT, " & _
                                   "@STREET_ADDRESS, " & _
                                   "@STREET_SUBURB, " & _
                                   "@STREET_STATE, " & _
                                   "@STREET_POSTCODE, " & _
                                   "@POSTAL_ADDRESS, " & _
                                   "@POSTAL_SUBURB, " & _
                                   "@POSTAL_STATE, " & _
                                   "@POSTAL_POSTCODE, " & _
                                   "@DEL_ADDRESS, " & _
                                   "@DEL_SUBURB, " & _
                                   "@DEL_STATE, " & _
                                   "@DEL_POSTCODE, " & _
                                   "@REFERENCE, " & _
                                   "@CREDLIMIT_TYPE, " & _
                                   "@CREDLIMIT_AMT, " & _
                                   "@CREDLIMIT_DAYS, " & _
                                   "@CREDLIMIT_STOP, " & _
                                   "@TAX_EXEMPT_NUM, " & _
                                   "@RETAIL_WSALE, " & _
                                   "@SALES_AREA, " & _
                                   "@DELIVERY_AMT, " & _
                                   "@PRICE_CODE, " & _
                                   "@ORDERNUM_REQ, " & _
                                   "@BF_OR_OI, " & _
                                   "@CASH_OR_ACCOUNT, " & _
                                   "@RRP_DISPLAY, " & _
                                   "@ACCOUNT_FEE, " & _
                                   "@LAST_STATEMENT, " & _
                                   "@MATRIX_COUNT, " & _
                                   "@LEAD_TIME, " & _
                                   "@CHEQUE_NAME, " & _
                                   "@BANK_NAME, " & _
                                   "@BANK_BRANCH, " & _
                                   "@BANK_ACCOUNT, " & _
                                   "@ACCOUNT_NUMBER, " & _
                                   "@NUMBER_VEHICLES, " & _
                                   "@COMMENTS, " & _
                                   "@EFT, " & _
                                   "@PRINTER_NUMBER, " & _
                                   "@DRIVERS_LICENCE, " & _
                                   "@LICENCE_EXPIRY, " & _
                                   "@DATE_OF_BIRTH, " & _
                                   "@FLOORPLAN_AMT, " & _
                                   "@ABN, " & _
                                   "@NOT_GST_REG, " & _
                                   "@DEALER_LICENCE, " & _
                                   "@INACTIVE, " & _
                                   "@DISPLAY_NAME, " & _
                                   "@PRICE_INC_GST, " & _
                                   "@ORDER_NUM_QTY, " & _
                                   "@GENDER, " & _
                                   "@PRIVACY, " & _
                                   "@USE_BACKORDER, " & _
                                   "@CASH_PRINT_OPT, " & _
                                   "@CODE2, " & _
                                   "@ZERO_DATE, " & _
                                   "@SALETYPE_ID, " & _
                                   "@SOURCE, " & _
                                   "@CUSTOMERSTATUS, " & _
                                   "@AMOUNT1, " & _
                                   "@AMOUNT2, " & _
                                   "@AMOUNT3, " & _
                                   "@PRINT_BPAY, " & _
                                   "@BPAY_REFERENCE, " & _
                                   "@BPAY_TYPE, " & _
                                   "@LOYALCAM_ID, " & _
                                   "@LOYALTY_MEMNUM, " & _
                                   "@LOY_POINTS_ACCUM, " & _
                                   "@LOY_QUAL_TO_REDEEM, " & _
                                   "@DT_LASTUPDATED, " & _
                                   "@LABOUR_PRICE_CODE, " & _
                                   "@IS_COMPANY, " & _
                                   "@PERMS_ALLOWED, " & _
                                   "@STREET_COUNTRY, " & _
                                   "@POSTAL_COUNTRY, " & _
                                   "@DEL_COUNTRY, " & _
                                   "@OSO_UID, " & _
                                   "@OSO_PWD, " & _
                                   "@OSO_WAU_Rec, " & _
                                   "@OSO_Active, " & _
                                   "@CO_EXT_ID, " & _
                                   "@SERVER_ERROR, " & _
                                   "@SYNC_TOKEN, " & _
                                   "@SYNC_NEW_REC)"
            ' The Using block disposes the command when execution ends, whether it succeeds or
            ' throws. The connection is not touched by this disposal, so it stays open and under
            ' the caller's control after the call.
            Using cmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' SqlClient binds parameters by name, not by position, so the Add calls do not
                ' need to follow the order of the SQL text. Each If/Else below adds its parameter
                ' on exactly one branch, so every name is added once.
                With cmd.Parameters
                    ' Integer arguments are value types and cannot be Nothing, so these columns
                    ' always receive a number. A caller that means "no value" gets 0 stored, not
                    ' NULL; for example, intBILLING_ACCOUNT = 0 is stored as 0.
                    .Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    .Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    .Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    .Add("@ID", SqlDbType.Int).Value = intID
                    .Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                    .Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID
                    ' Nothing becomes DBNull.Value, which ADO.NET sends as SQL NULL. An empty
                    ' string is not Nothing in this test, so "" is stored as an empty string
                    ' rather than NULL. With no Size set on the parameter, SqlClient takes the
                    ' length from the value, so "ABC" goes out as a three-character varchar.
                    If strCODE Is Nothing Then
                        .Add("@CODE", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        .Add("@CODE", SqlDbType.VarChar).Value = strCODE
                    End If
                    ' DESC follows the same rule as CODE: Nothing is stored as NULL and "" as an
                    ' empty string. The parameter name @DESC needs no brackets, because the @
                    ' prefix keeps it from being read as the keyword.
                    If strDESC Is Nothing Then
                        .Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        .Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If
                    ' Date is a value type, so an unset Date argument holds 1 January 0001.
                    ' SqlDbType.DateTime only accepts dates from 1753 to 9999, so that default
                    ' makes execution fail, and the error reaches the caller wrapped. The same
                    ' range applies to every DateTime parameter here. SQL datetime also rounds
                    ' times to steps of about 3 milliseconds, so a value read back can differ
                    ' slightly from the one passed in.
                    .Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
                    ' No Precision or Scale is set on the Decimal parameters, so SqlClient works
                    ' them out from each value. For example, 12.345 is sent with scale 3, and any
                    ' rounding to the column's own scale happens on the server.
                    .Add("@OPENING_BALANCE", SqlDbType.Decimal).Value = decOPENING_BALANCE
                    .Add("@CURRENT_BALANCE", SqlDbType.Decimal).Value = decCURRENT_BALANCE
                    .Add("@CREDIT_RETURN", SqlDbType.Decimal).Value = decCREDIT_RETURN
                    ' These Char parameters are assigned directly, with no Nothing-to-DBNull step.
                    ' With no Size set, the length comes from the value, so "Y" is sent as a
                    ' one-character char.
                    .Add("@TYPE", SqlDbType.Char).Value = strTYPE
                    .Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    .Add("@INTERNAL", SqlDbType.Char).Value = strINTERNAL
                    .Add("@BILLING_ACCOUNT", SqlDbType.Int).Value = intBILLING_ACCOUNT
                    ' The street, postal and delivery address strings are assigned as given, with
                    ' none of the Nothing checks used for CODE, DESC, DISPLAY_NAME and CODE2.
                    ' Whatever the caller passes is what the parameter receives.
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
                    ' The Short arguments already limit values to -32768 through 32767, which is
                    ' the SmallInt range, so these values need no range check here.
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
                    ' DISPLAY_NAME gets the same Nothing-to-NULL mapping as CODE, and it is the
                    ' only display or address text in this method treated that way.
                    If strDISPLAY_NAME Is Nothing Then
                        .Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        .Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = strDISPLAY_NAME
                    End If
                    .Add("@PRICE_INC_GST", SqlDbType.Char).Value = strPRICE_INC_GST
                    .Add("@ORDER_NUM_QTY", SqlDbType.SmallInt).Value = shtORDER_NUM_QTY
                    .Add("@GENDER", SqlDbType.Char).Value = strGENDER
                    .Add("@PRIVACY", SqlDbType.Char).Value = strPRIVACY
                    .Add("@USE_BACKORDER", SqlDbType.Char).Value = strUSE_BACKORDER
                    .Add("@CASH_PRINT_OPT", SqlDbType.Char).Value = strCASH_PRINT_OPT
                    ' CODE2 is fixed-length Char but is still null-mapped. Nothing is stored as
                    ' NULL, and any other value, including "", is sent as given, with its length
                    ' taken from the value.
                    If strCODE2 Is Nothing Then
                        .Add("@CODE2", SqlDbType.Char).Value = DBNull.Value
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
                    ' The last-updated time comes from the caller. The statement does not use a
                    ' server clock function, so the stored value is exactly what dtDT_LASTUPDATED
                    ' holds, and it must be within the DateTime range like the other dates.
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
                    ' A Nullable(Of Integer) with no value is stored as NULL. When it has a value,
                    ' boxing it for .Value yields a plain boxed Integer, so 42 is stored as 42 and
                    ' 0 is stored as 0, not NULL.
                    If Not intSYNC_TOKEN.HasValue Then
                        .Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                    End If
                    ' Same mapping as SYNC_TOKEN: an empty Nullable becomes SQL NULL, and any
                    ' present value, including 0, is stored as that number.
                    If Not intSYNC_NEW_REC.HasValue Then
                        .Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                    End If
                End With
                ' The rows-affected count that ExecuteNonQuery returns is discarded. Duplicate
                ' keys, constraint violations and strings longer than their columns show up here
                ' as SqlException and are wrapped by the Catch below.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as it is, with its stack intact, so an abort is
            ' not disguised as an ordinary insert error. This clause must come before the general
            ' Exception clause, because catch clauses are tried from the top down and the general
            ' one would otherwise catch the abort first.
            Throw
        Catch ex As Exception
            ' Every other failure, from binding or from SQL Server, is wrapped in an
            ' ApplicationException whose message starts with the method and table name, followed
            ' by the original message. A failed insert that reports "Timeout expired" therefore
            ' reads as clsDbACCOUNT.Insert: Error inserting record to table "ACCOUNT": Timeout
            ' expired. The doubled quotes in the source produce literal quote marks around
            ' ACCOUNT. The original exception is kept as InnerException, so callers that need an
            ' SQL error number must look inside it.
            Throw New ApplicationException("clsDbACCOUNT.Insert:" & _
                                           " Error inserting record to table " & _
                                           """ACCOUNT"": " & _
                                           ex.Message, ex)
        End Try
    End Sub
#End Region

End Class
