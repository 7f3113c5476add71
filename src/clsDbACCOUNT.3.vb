' Writes one new customer row into the ACCOUNT table with a single parameterized INSERT. The
' shared Insert routine takes every column value as its own argument. It binds each value to a SQL
' parameter of the same name, then runs the statement on the connection and transaction that the
' caller passes in. Opening the connection and committing or rolling back therefore stay with the
' caller, and no state is kept between calls. Any failure other than a thread abort comes back as
' an ApplicationException that names the routine and the table and keeps the original error as its
' inner exception.
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbACCOUNT
    '*******************************************************************************
    'Tablename:         ACCOUNT
    'Documentation:     Data Access Class
    'Holds:             Customer Master File
    '*******************************************************************************

#Region "Public Methods"

    '===============================================================================
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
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
                                                ByVal intSYNC_TOKEN As Integer?, _
                                                ByVal intSYNC_NEW_REC As Integer?)
        '---------------------------------------------------------------------------
        'Insert record
        '---------------------------------------------------------------------------

        Const SQL As String = "INSERT INTO [ACCOUNT] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [ACAREA_ID], [ACGROUP_ID], [CODE], [DESC], [DATE_CREATED], [OPENING_BALANCE], [CURRENT_BALANCE], [CREDIT_RETURN], [TYPE], [GLCHART_ID], [INTERNAL], [BILLING_ACCOUNT], [STREET_ADDRESS], [STREET_SUBURB], [STREET_STATE], [STREET_POSTCODE], [POSTAL_ADDRESS], [POSTAL_SUBURB], [POSTAL_STATE], [POSTAL_POSTCODE], [DEL_ADDRESS], [DEL_SUBURB], [DEL_STATE], [DEL_POSTCODE], [REFERENCE], [CREDLIMIT_TYPE], [CREDLIMIT_AMT], [CREDLIMIT_DAYS], [CREDLIMIT_STOP], [TAX_EXEMPT_NUM], [RETAIL_WSALE], [SALES_AREA], [DELIVERY_AMT], [PRICE_CODE], [ORDERNUM_REQ], [BF_OR_OI], [CASH_OR_ACCOUNT], [RRP_DISPLAY], [ACCOUNT_FEE], [LAST_STATEMENT], [MATRIX_COUNT], [LEAD_TIME], [CHEQUE_NAME], [BANK_NAME], [BANK_BRANCH], [BANK_ACCOUNT], [ACCOUNT_NUMBER], [NUMBER_VEHICLES], [COMMENTS], [EFT], [PRINTER_NUMBER], [DRIVERS_LICENCE], [LICENCE_EXPIRY], [DATE_OF_BIRTH], [FLOORPLAN_AMT], [ABN], [NOT_GST_REG], [DEALER_LICENCE], [INACTIVE], [DISPLAY_NAME], [PRICE_INC_GST], [ORDER_NUM_QTY], [GENDER], [PRIVACY], [USE_BACKORDER], [CASH_PRINT_OPT], [CODE2], [ZERO_DATE], [SALETYPE_ID], [SOURCE], [CUSTOMERSTATUS], [AMOUNT1], [AMOUNT2], [AMOUNT3], [PRINT_BPAY], [BPAY_REFERENCE], [BPAY_TYPE], [LOYALCAM_ID], [LOYALTY_MEMNUM], [LOY_POINTS_ACCUM], [LOY_QUAL_TO_REDEEM], [DT_LASTUPDATED], [LABOUR_PRICE_CODE], [IS_COMPANY], [PERMS_ALLOWED], [STREET_COUNTRY], [POSTAL_COUNTRY], [DEL_COUNTRY], [OSO_UID], [OSO_PWD], [OSO_WAU_Rec], [OSO_Active], [CO_EXT_ID], [SERVER_ERROR], [SYNC_TOKEN], [SYNC_NEW_REC]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @ACAREA_ID, @ACGROUP_ID, @CODE, @DESC, @DATE_CREATED, @OPENING_BALANCE, @CURRENT_BALANCE, @CREDIT_RETURN, @TYPE, @GLCHART_ID, @INTERNAL, @BILLING_ACCOUNT, @STREET_ADDRESS, @STREET_SUBURB, @STREET_STATE, @STREET_POSTCODE, @POSTAL_ADDRESS, @POSTAL_SUBURB, @POSTAL_STATE, @POSTAL_POSTCODE, @DEL_ADDRESS, @DEL_SUBURB, @DEL_STATE, @DEL_POSTCODE, @REFERENCE, @CREDLIMIT_TYPE, @CREDLIMIT_AMT, @CREDLIMIT_DAYS, @CREDLIMIT_STOP, @TAX_EXEMPT_NUM, @RETAIL_WSALE, @SALES_AREA, @DELIVERY_AMT, @PRICE_CODE, @ORDERNUM_REQ, @BF_OR_OI, @CASH_OR_ACCOUNT, @RRP_DISPLAY, @ACCOUNT_FEE, @LAST_STATEMENT, @MATRIX_COUNT, @LEAD_TIME, @CHEQUE_NAME, @BANK_NAME, @BANK_BRANCH, @BANK_ACCOUNT, @ACCOUNT_NUMBER, @NUMBER_VEHICLES, @COMMENTS, @EFT, @PRINTER_NUMBER, @DRIVERS_LICENCE, @LICENCE_EXPIRY, @DATE_OF_BIRTH, @FLOORPLAN_AMT, @ABN, @NOT_GST_REG, @DEALER_LICENCE, @INACTIVE, @DISPLAY_NAME, @PRICE_INC_GST, @ORDER_NUM_QTY, @GENDER, @PRIVACY, @USE_BACKORDER, @CASH_PRINT_OPT, @CODE2, @ZERO_DATE, @SALETYPE_ID, @SOURCE, @CUSTOMERSTATUS, @AMOUNT1, @AMOUNT2, @AMOUNT3, @PRINT_BPAY, @BPAY_REFERENCE, @BPAY_TYPE, @LOYALCAM_ID, @LOYALTY_MEMNUM, @LOY_POINTS_ACCUM, @LOY_QUAL_TO_REDEEM, @DT_LASTUPDATED, @LABOUR_PRICE_CODE, @IS_COMPANY, @PERMS_ALLOWED, @STREET_COUNTRY, @POSTAL_COUNTRY, @DEL_COUNTRY, @OSO_UID, @OSO_PWD, @OSO_WAU_Rec, @OSO_Active, @CO_EXT_ID, @SERVER_ERROR, @SYNC_TOKEN, @SYNC_NEW_REC)"

        ' The Try covers both building the command and executing it. A value that SqlClient
        ' rejects while sending, and a server error such as a duplicate key or a constraint
        ' violation, both reach the same wrapping Catch below. The Using block disposes the
        ' command before either Catch runs, while the connection and transaction stay open and
        ' belong to the caller. The connection must already be open, and the transaction must
        ' belong to scConnection, or SqlClient refuses to execute. The row count that
        ' ExecuteNonQuery returns is discarded, so success is signalled only by not throwing.
        Try
            '-----------------------------------------------------------------------
            'Initialise the command object 
            '-----------------------------------------------------------------------
            Using cmdSQL As New SqlCommand(SQL, scConnection, stTransaction)

                '-------------------------------------------------------------------
                'Populate the parameters
                '-------------------------------------------------------------------
                With cmdSQL.Parameters
                    ' Parameters are matched to the SQL text by name, not by position, so the
                    ' order of these Add calls does not matter, but every @name in the VALUES list
                    ' needs its own Add here. Adding a column means changing three places
                    ' together: the argument list, both halves of the SQL text, and this block.
                    ' Integer arguments are value types and can never be Nothing, so every Int
                    ' parameter here always sends a number.
                    .Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    .Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    .Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    .Add("@ID", SqlDbType.Int).Value = intID
                    .Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                    .Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID
                    ' Only CODE, DESC, DISPLAY_NAME and CODE2 among the strings turn a Nothing
                    ' argument into DBNull, which stores SQL NULL. The other string arguments are
                    ' assigned as given. A Nothing there leaves that parameter without a value,
                    ' which SQL Server rejects as a parameter that was not supplied, so callers
                    ' must pass a real string for each of them.
                    If strCODE Is Nothing Then
                        .Add("@CODE", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        .Add("@CODE", SqlDbType.VarChar).Value = strCODE
                    End If
                    ' DESC follows the same Nothing-to-NULL rule as CODE. No length is set on any
                    ' VarChar parameter, so SqlClient sizes each one from the string it carries. A
                    ' string longer than the column is therefore checked by the server, not here.
                    If strDESC Is Nothing Then
                        .Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        .Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If
                    ' Date arguments are value types, so an unset Date holds Date.MinValue. That
                    ' value lies below the range SqlDbType.DateTime accepts, so SqlClient throws
                    ' when the command is sent. Callers must fill DATE_CREATED, LAST_STATEMENT,
                    ' DATE_OF_BIRTH, ZERO_DATE and DT_LASTUPDATED with in-range dates.
                    .Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
                    ' Decimal parameters get no Precision or Scale here, so SqlClient derives them
                    ' from each value. For example, 1234.50D is sent as precision 6, scale 2. The
                    ' server then converts it to the column's own decimal type and raises an error
                    ' if the value does not fit.
                    .Add("@OPENING_BALANCE", SqlDbType.Decimal).Value = decOPENING_BALANCE
                    .Add("@CURRENT_BALANCE", SqlDbType.Decimal).Value = decCURRENT_BALANCE
                    .Add("@CREDIT_RETURN", SqlDbType.Decimal).Value = decCREDIT_RETURN
                    ' Char parameters also have no size set, so each flag or code string is sent
                    ' at its own length, and the fixed-width column pads or checks it on the
                    ' server. TYPE, like most Char fields here, has no Nothing check.
                    .Add("@TYPE", SqlDbType.Char).Value = strTYPE
                    .Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    .Add("@INTERNAL", SqlDbType.Char).Value = strINTERNAL
                    .Add("@BILLING_ACCOUNT", SqlDbType.Int).Value = intBILLING_ACCOUNT
                    ' The street, postal and delivery address strings are all plain VarChar
                    ' assignments without a Nothing check, so a caller with no address must still
                    ' pass a string for each of them.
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
                    ' Short arguments map to SmallInt, whose range matches a VB Short exactly.
                    ' CREDLIMIT_DAYS, LEAD_TIME, PRINTER_NUMBER and ORDER_NUM_QTY therefore cannot
                    ' overflow on the way to the server.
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
                    ' LAST_STATEMENT cannot be stored as NULL through this routine, because Date
                    ' arguments are never checked for DBNull.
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
                    ' A Nothing DISPLAY_NAME is stored as NULL, while the name, bank and licence
                    ' strings above it have no such check.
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
                    ' CODE2 is the only Char parameter with a Nothing check. Here DBNull goes out
                    ' typed as Char, so the column receives NULL instead of a padded value.
                    If strCODE2 Is Nothing Then
                        .Add("@CODE2", SqlDbType.Char).Value = DBNull.Value
                    Else
                        .Add("@CODE2", SqlDbType.Char).Value = strCODE2
                    End If
                    ' ZERO_DATE follows the same range rule as the other DateTime parameters: a
                    ' Date.MinValue argument fails when the command is sent.
                    .Add("@ZERO_DATE", SqlDbType.DateTime).Value = dtZERO_DATE
                    .Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    .Add("@SOURCE", SqlDbType.Char).Value = strSOURCE
                    .Add("@CUSTOMERSTATUS", SqlDbType.Char).Value = strCUSTOMERSTATUS
                    .Add("@AMOUNT1", SqlDbType.Decimal).Value = decAMOUNT1
                    .Add("@AMOUNT2", SqlDbType.Decimal).Value = decAMOUNT2
                    .Add("@AMOUNT3", SqlDbType.Decimal).Value = decAMOUNT3
                    .Add("@PRINT_BPAY", SqlDbType.Char).Value = strPRINT_BPAY
                    ' BPAY_REFERENCE is sent as Char like the short flag fields, so its length is
                    ' measured against the column width on the server rather than here.
                    .Add("@BPAY_REFERENCE", SqlDbType.Char).Value = strBPAY_REFERENCE
                    .Add("@BPAY_TYPE", SqlDbType.Char).Value = strBPAY_TYPE
                    .Add("@LOYALCAM_ID", SqlDbType.Int).Value = intLOYALCAM_ID
                    .Add("@LOYALTY_MEMNUM", SqlDbType.Char).Value = strLOYALTY_MEMNUM
                    .Add("@LOY_POINTS_ACCUM", SqlDbType.Decimal).Value = decLOY_POINTS_ACCUM
                    .Add("@LOY_QUAL_TO_REDEEM", SqlDbType.Char).Value = strLOY_QUAL_TO_REDEEM
                    ' DT_LASTUPDATED is stored exactly as passed, since nothing in this routine
                    ' stamps the current time. Keeping it current is up to the caller.
                    .Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                    .Add("@LABOUR_PRICE_CODE", SqlDbType.Char).Value = strLABOUR_PRICE_CODE
                    .Add("@IS_COMPANY", SqlDbType.Char).Value = strIS_COMPANY
                    .Add("@PERMS_ALLOWED", SqlDbType.VarChar).Value = strPERMS_ALLOWED
                    .Add("@STREET_COUNTRY", SqlDbType.VarChar).Value = strSTREET_COUNTRY
                    .Add("@POSTAL_COUNTRY", SqlDbType.VarChar).Value = strPOSTAL_COUNTRY
                    .Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = strDEL_COUNTRY
                    ' OSO_UID and OSO_PWD are written exactly as received, as Char values, with no
                    ' transformation applied to either before it reaches the table.
                    .Add("@OSO_UID", SqlDbType.Char).Value = strOSO_UID
                    .Add("@OSO_PWD", SqlDbType.Char).Value = strOSO_PWD
                    .Add("@OSO_WAU_Rec", SqlDbType.Int).Value = intOSO_WAU_Rec
                    .Add("@OSO_Active", SqlDbType.Char).Value = strOSO_Active
                    .Add("@CO_EXT_ID", SqlDbType.Int).Value = intCO_EXT_ID
                    .Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR
                    ' The two sync columns are the only arguments typed Integer?, so they are the
                    ' only numeric columns that can be set to NULL; HasValue = False sends DBNull.
                    ' For example, intSYNC_TOKEN = Nothing stores NULL, while intSYNC_TOKEN = 0
                    ' stores 0.
                    If intSYNC_TOKEN.HasValue = False Then
                        .Add("@SYNC_TOKEN", SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        ' Assigning the Integer? itself works because boxing a Nullable that has a
                        ' value yields a plain boxed Integer, which SqlClient sends as an Int. The
                        ' HasValue test above keeps an empty Nullable, which would box to Nothing
                        ' and leave the parameter unsupplied, from reaching this line.
                        .Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                    End If
                    ' SYNC_NEW_REC uses the same pattern as SYNC_TOKEN, so each of the two sync
                    ' columns can be NULL independently of the other.
                    If intSYNC_NEW_REC.HasValue = False Then
                        .Add("@SYNC_NEW_REC", SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        .Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                    End If
                End With

                '-------------------------------------------------------------------
                'Insert the record
                '-------------------------------------------------------------------
                cmdSQL.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            '---------------------------------------------------------------------
            'We error trap here to avoid catching the ThreadAbortException and
            'wrapping it below which breaks thread termination
            '---------------------------------------------------------------------
            Throw
        Catch exError As Exception
            ' Every other exception is rethrown as an ApplicationException. That includes
            ' SqlException from the server and InvalidOperationException from a closed connection
            ' or a mismatched transaction. The new message is the routine and table name followed
            ' by the original message, and the original stays as InnerException. For example, a
            ' primary key violation yields clsDbACCOUNT.Insert: Error inserting record to table
            ' "ACCOUNT": Violation of PRIMARY KEY constraint followed by the server's details.
            ' Callers that need the SQL error number must read InnerException.
            Throw New ApplicationException(String.Format("clsDbACCOUNT.Insert: Error inserting record to table ""ACCOUNT"": {0}", exError.Message), exError)
        End Try
    End Sub


#End Region   'Public Methods

End Class
