Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbACCOUNT

    ''' <summary>
    ''' Sets every column of ACCOUNT except RECNUM, which selects the row, from the arguments, in the
    ''' order the SET list names them. Each
    ''' argument is bound to the placeholder of the same name, so adding, removing or renaming a
    ''' column means changing the SQL text and the matching Parameters.Add line together. Any
    ''' argument left as Nothing is sent as NULL here.
    ''' </summary>
    Friend Shared Sub Update(ByVal intRECNUM As Integer, ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, ByVal intID As Integer, ByVal intACAREA_ID As Integer, ByVal intACGROUP_ID As Integer, ByVal strCODE As String, ByVal strDESC As String, ByVal dtDATE_CREATED As Date, ByVal decOPENING_BALANCE As Decimal, ByVal decCURRENT_BALANCE As Decimal, ByVal decCREDIT_RETURN As Decimal, ByVal strTYPE As String, ByVal intGLCHART_ID As Integer, ByVal strINTERNAL As String, ByVal intBILLING_ACCOUNT As Integer, ByVal strSTREET_ADDRESS As String, ByVal strSTREET_SUBURB As String, ByVal strSTREET_STATE As String, ByVal strSTREET_POSTCODE As String, ByVal strPOSTAL_ADDRESS As String, ByVal strPOSTAL_SUBURB As String, ByVal strPOSTAL_STATE As String, ByVal strPOSTAL_POSTCODE As String, ByVal strDEL_ADDRESS As String, ByVal strDEL_SUBURB As String, ByVal strDEL_STATE As String, ByVal strDEL_POSTCODE As String, ByVal strREFERENCE As String, ByVal strCREDLIMIT_TYPE As String, ByVal decCREDLIMIT_AMT As Decimal, ByVal shtCREDLIMIT_DAYS As Short, ByVal strCREDLIMIT_STOP As String, ByVal strTAX_EXEMPT_NUM As String, ByVal strRETAIL_WSALE As String, ByVal strSALES_AREA As String, ByVal decDELIVERY_AMT As Decimal, ByVal intPRICE_CODE As Integer, ByVal strORDERNUM_REQ As String, ByVal strBF_OR_OI As String, ByVal strCASH_OR_ACCOUNT As String, ByVal strRRP_DISPLAY As String, ByVal decACCOUNT_FEE As Decimal, ByVal dtLAST_STATEMENT As Date, ByVal intMATRIX_COUNT As Integer, ByVal shtLEAD_TIME As Short, ByVal strCHEQUE_NAME As String, ByVal strBANK_NAME As String, ByVal strBANK_BRANCH As String, ByVal strBANK_ACCOUNT As String, ByVal strACCOUNT_NUMBER As String, ByVal intNUMBER_VEHICLES As Integer, ByVal strCOMMENTS As String, ByVal strEFT As String, ByVal shtPRINTER_NUMBER As Short, ByVal strDRIVERS_LICENCE As String, ByVal strLICENCE_EXPIRY As String, ByVal dtDATE_OF_BIRTH As Date, ByVal decFLOORPLAN_AMT As Decimal, ByVal strABN As String, ByVal strNOT_GST_REG As String, ByVal strDEALER_LICENCE As String, ByVal strINACTIVE As String, ByVal strDISPLAY_NAME As String, ByVal strPRICE_INC_GST As String, ByVal shtORDER_NUM_QTY As Short, ByVal strGENDER As String, ByVal strPRIVACY As String, ByVal strUSE_BACKORDER As String, ByVal strCASH_PRINT_OPT As String, ByVal strCODE2 As String, ByVal dtZERO_DATE As Date, ByVal intSALETYPE_ID As Integer, ByVal strSOURCE As String, ByVal strCUSTOMERSTATUS As String, ByVal decAMOUNT1 As Decimal, ByVal decAMOUNT2 As Decimal, ByVal decAMOUNT3 As Decimal, ByVal strPRINT_BPAY As String, ByVal strBPAY_REFERENCE As String, ByVal strBPAY_TYPE As String, ByVal intLOYALCAM_ID As Integer, ByVal strLOYALTY_MEMNUM As String, ByVal decLOY_POINTS_ACCUM As Decimal, ByVal strLOY_QUAL_TO_REDEEM As String, ByVal dtDT_LASTUPDATED As Date, ByVal strLABOUR_PRICE_CODE As String, ByVal strIS_COMPANY As String, ByVal strPERMS_ALLOWED As String, ByVal strSTREET_COUNTRY As String, ByVal strPOSTAL_COUNTRY As String, ByVal strDEL_COUNTRY As String, ByVal strOSO_UID As String, ByVal strOSO_PWD As String, ByVal intOSO_WAU_Rec As Integer, ByVal strOSO_Active As String, ByVal intCO_EXT_ID As Integer, ByVal strSERVER_ERROR As String, ByVal intSYNC_TOKEN As System.Nullable(Of Integer), ByVal intSYNC_NEW_REC As System.Nullable(Of Integer))

        'DB Field	  Type	  Attributes ALLOW Null	    Default	 Extra	To	Action	To
        'RECNUM		int(11)			No	      None	AUTO_INCREMENT	Change	Drop	 More
        'COMPANY_ID		int(11)			No	      None		Change	Drop	 More
        'BRANCH_ID		int(11)			No	      None		Change	Drop	 More
        'ID		int(11)			No	      None		 Browse distinct values	Change	Drop	 More
        'ACAREA_ID		int(11)			No	      None		Change	Drop	 More
        'ACGROUP_ID		int(11)			No	      None		Change	Drop	 More
        'CODE		varchar(50)			No	      None		 Change	Drop	 More
        'DESC		varchar(50)			No	      None		Change	Drop	 More
        'DATE_CREATED		datetime			No	      None		Change	Drop	 More
        'OPENING_BALANCE		decimal(19,4)			No	      None		Change	Drop	 More
        'CURRENT_BALANCE		decimal(19,4)			No	      None		Change	Drop	 More
        'CREDIT_RETURN		decimal(19,4)			No	      None		Change	Drop	 More
        'TYPE		char(1)			No	      None		 Change	Drop	 More
        'GLCHART_ID		int(11)			No	      None		 Change	Drop	 More
        'INTERNAL		char(1)			No	      None		Change	Drop	 More
        'BILLING_ACCOUNT		int(11)			No	      None		 Change	Drop	 More
        'STREET_ADDRESS		varchar(50)			Yes	 NULL		  Change	Drop	 More
        'STREET_SUBURB		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'STREET_STATE		varchar(50)			Yes	 NULL		Change	Drop	 More
        'STREET_POSTCODE		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'POSTAL_ADDRESS		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'POSTAL_SUBURB		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'POSTAL_STATE		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'POSTAL_POSTCODE		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'DEL_ADDRESS		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'DEL_SUBURB		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'DEL_STATE		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'DEL_POSTCODE		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'REFERENCE		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'CREDLIMIT_TYPE		char(1)			No	      None		Change	Drop	 More
        'CREDLIMIT_AMT		decimal(19,4)			No	      None		Change	Drop	 More
        'CREDLIMIT_DAYS		smallint(6)			No	      None		Change	Drop	 More
        'CREDLIMIT_STOP		char(1)			No	      None		Change	Drop	 More
        'TAX_EXEMPT_NUM		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'RETAIL_WSALE		char(1)			No	      None		Change	Drop	 More
        'SALES_AREA		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'DELIVERY_AMT		decimal(19,4)			No	      None		Change	Drop	 More
        'PRICE_CODE		int(11)			No	      None		Change	Drop	 More
        'ORDERNUM_REQ		char(1)			No	      None		Change	Drop	 More
        'BF_OR_OI		char(1)			No	      None		 Change	Drop	 More
        'CASH_OR_ACCOUNT		char(1)			No	      None		 Change	Drop	 More
        'RRP_DISPLAY		char(1)			No	      None		Change	Drop	 More
        'ACCOUNT_FEE		decimal(19,4)			No	      None		Change	Drop	 More
        'LAST_STATEMENT		datetime			No	      None		Change	Drop	 More
        'MATRIX_COUNT		int(11)			No	      None		Change	Drop	 More
        'LEAD_TIME		smallint(6)			No	      None		Change	Drop	 More
        'CHEQUE_NAME		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'BANK_NAME		varchar(50)			Yes	 NULL		Change	Drop	 More
        'BANK_BRANCH		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'BANK_ACCOUNT		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'ACCOUNT_NUMBER		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'NUMBER_VEHICLES		int(11)			No	      None		Change	Drop	 More
        'COMMENTS		varchar(128)			Yes	 NULL		 Change	Drop	 More
        'EFT		char(1)			No	      None		 Change	Drop	 More
        'PRINTER_NUMBER		smallint(6)			No	      None		Change	Drop	 More
        'DRIVERS_LICENCE		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'LICENCE_EXPIRY		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'DATE_OF_BIRTH		datetime			No	      None		 Change	Drop	 More
        'FLOORPLAN_AMT		decimal(19,4)			No	      None		Change	Drop	 More
        'ABN		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'NOT_GST_REG		char(1)			No	      None		 Change	Drop	 More
        'DEALER_LICENCE		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'INACTIVE		char(1)			No	      None		 Change	Drop	 More
        'DISPLAY_NAME		varchar(50)			Yes	 NULL		 Change	Drop	 More
        'PRICE_INC_GST		char(1)			No	      None		 Change	Drop	 More
        'ORDER_NUM_QTY		smallint(6)			No	      None		 Change	Drop	 More
        'GENDER		char(1)			No	      None		 Change	Drop	 More
        'PRIVACY		char(1)			No	      None		 Change	Drop	 More
        'USE_BACKORDER		char(1)			No	      None		Change	Drop	 More
        'CASH_PRINT_OPT		char(1)			No	      None	Change	Drop	 More
        'CODE2	char(50)			Yes	 NULL		 Change	Drop	 More
        'ZERO_DATE	datetime			No	      None		 Change	Drop	 More
        'SALETYPE_ID	int(11)			No	      None		Change	Drop	 More
        'SOURCE	char(50)			Yes	 NULL		Change	Drop	 More
        'CUSTOMERSTATUS	char(20)			Yes	 NULL		 Change	Drop	 More
        'AMOUNT1	decimal(19,4)			No	      None		 Change	Drop	 More
        'AMOUNT2	decimal(19,4)			No	      None		Change	Drop	 More
        'AMOUNT3	decimal(19,4)			No	      None		Change	Drop	 More
        'PRINT_BPAY	char(1)			No	      None		 Change	Drop	 More
        'BPAY_REFERENCE	char(50)			Yes	 NULL		Change	Drop	 More
        'BPAY_TYPE	char(1)			No	      None		Change	Drop	 More
        'LOYALCAM_ID	int(11)			No	      None		 Change	Drop	 More
        'LOYALTY_MEMNUM	char(50)			Yes	 NULL		 Change	Drop	 More
        'LOY_POINTS_ACCUM	decimal(19,4)			No	      None		 Change	Drop	 More
        'LOY_QUAL_TO_REDEEM	char(3)			No	  NONE		 Change	Drop	 More
        'DT_LASTUPDATED	datetime			No	      None		Change	Drop	 More
        'LABOUR_PRICE_CODE	char(50)			Yes	 NULL		 Change	Drop	 More
        'IS_COMPANY	char(1)			No	      None		 Change	Drop	 More
        'PERMS_ALLOWED	varchar(50)			Yes	 NULL		Change	Drop	 More
        'STREET_COUNTRY	varchar(50)			Yes	 NULL		 Change	Drop	 More
        'POSTAL_COUNTRY	varchar(50)			Yes	 NULL		 Change	Drop	 More
        'DEL_COUNTRY	varchar(50)			Yes	 NULL		 Change	Drop	 More
        'OSO_UID	char(15)			Yes	 NULL		 Change	Drop	 More
        'OSO_PWD	char(15)			Yes	 NULL		Change	Drop	 More
        'OSO_WAU_Rec	int(11)			No	      None		 Change	Drop	 More
        'OSO_Active	char(1)			No	      None		 Change	Drop	 More
        'CO_EXT_ID	int(11)			No	      None		 Change	Drop	 More
        'SERVER_ERROR	char(255)			Yes	 NULL		 Change	Drop	 More
        'SYNC_TOKEN	int(11)			Yes	 NULL		 Change	Drop	 More
        'SYNC_NEW_REC	int(11)			Yes	   0	

        Dim strSql As String = _
            "UPDATE [ACCOUNT] SET " & _
            "[COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, " & _
            "[ID] = @ID, [ACAREA_ID] = @ACAREA_ID, [ACGROUP_ID] = @ACGROUP_ID, " & _
            "[CODE] = @CODE, [DESC] = @DESC, [DATE_CREATED] = @DATE_CREATED, " & _
            "[OPENING_BALANCE] = @OPENING_BALANCE, [CURRENT_BALANCE] = @CURRENT_BALANCE, [CREDIT_RETURN] = @CREDIT_RETURN, " & _
            "[TYPE] = @TYPE, [GLCHART_ID] = @GLCHART_ID, [INTERNAL] = @INTERNAL, " & _
            "[BILLING_ACCOUNT] = @BILLING_ACCOUNT, [STREET_ADDRESS] = @STREET_ADDRESS, [STREET_SUBURB] = @STREET_SUBURB, " & _
            "[STREET_STATE] = @STREET_STATE, [STREET_POSTCODE] = @STREET_POSTCODE, [POSTAL_ADDRESS] = @POSTAL_ADDRESS, " & _
            "[POSTAL_SUBURB] = @POSTAL_SUBURB, [POSTAL_STATE] = @POSTAL_STATE, [POSTAL_POSTCODE] = @POSTAL_POSTCODE, " & _
            "[DEL_ADDRESS] = @DEL_ADDRESS, [DEL_SUBURB] = @DEL_SUBURB, [DEL_STATE] = @DEL_STATE, " & _
            "[DEL_POSTCODE] = @DEL_POSTCODE, [REFERENCE] = @REFERENCE, [CREDLIMIT_TYPE] = @CREDLIMIT_TYPE, " & _
            "[CREDLIMIT_AMT] = @CREDLIMIT_AMT, [CREDLIMIT_DAYS] = @CREDLIMIT_DAYS, [CREDLIMIT_STOP] = @CREDLIMIT_STOP, " & _
            "[TAX_EXEMPT_NUM] = @TAX_EXEMPT_NUM, [RETAIL_WSALE] = @RETAIL_WSALE, [SALES_AREA] = @SALES_AREA, " & _
            "[DELIVERY_AMT] = @DELIVERY_AMT, [PRICE_CODE] = @PRICE_CODE, [ORDERNUM_REQ] = @ORDERNUM_REQ, " & _
            "[BF_OR_OI] = @BF_OR_OI, [CASH_OR_ACCOUNT] = @CASH_OR_ACCOUNT, [RRP_DISPLAY] = @RRP_DISPLAY, " & _
            "[ACCOUNT_FEE] = @ACCOUNT_FEE, [LAST_STATEMENT] = @LAST_STATEMENT, [MATRIX_COUNT] = @MATRIX_COUNT, " & _
            "[LEAD_TIME] = @LEAD_TIME, [CHEQUE_NAME] = @CHEQUE_NAME, [BANK_NAME] = @BANK_NAME, " & _
            "[BANK_BRANCH] = @BANK_BRANCH, [BANK_ACCOUNT] = @BANK_ACCOUNT, [ACCOUNT_NUMBER] = @ACCOUNT_NUMBER, " & _
            "[NUMBER_VEHICLES] = @NUMBER_VEHICLES, [COMMENTS] = @COMMENTS, [EFT] = @EFT, " & _
            "[PRINTER_NUMBER] = @PRINTER_NUMBER, [DRIVERS_LICENCE] = @DRIVERS_LICENCE, [LICENCE_EXPIRY] = @LICENCE_EXPIRY, " & _
            "[DATE_OF_BIRTH] = @DATE_OF_BIRTH, [FLOORPLAN_AMT] = @FLOORPLAN_AMT, [ABN] = @ABN, " & _
            "[NOT_GST_REG] = @NOT_GST_REG, [DEALER_LICENCE] = @DEALER_LICENCE, [INACTIVE] = @INACTIVE, " & _
            "[DISPLAY_NAME] = @DISPLAY_NAME, [PRICE_INC_GST] = @PRICE_INC_GST, [ORDER_NUM_QTY] = @ORDER_NUM_QTY, " & _
            "[GENDER] = @GENDER, [PRIVACY] = @PRIVACY, [USE_BACKORDER] = @USE_BACKORDER, " & _
            "[CASH_PRINT_OPT] = @CASH_PRINT_OPT, [CODE2] = @CODE2, [ZERO_DATE] = @ZERO_DATE, " & _
            "[SALETYPE_ID] = @SALETYPE_ID, [SOURCE] = @SOURCE, [CUSTOMERSTATUS] = @CUSTOMERSTATUS, " & _
            "[AMOUNT1] = @AMOUNT1, [AMOUNT2] = @AMOUNT2, [AMOUNT3] = @AMOUNT3, " & _
            "[PRINT_BPAY] = @PRINT_BPAY, [BPAY_REFERENCE] = @BPAY_REFERENCE, [BPAY_TYPE] = @BPAY_TYPE, " & _
            "[LOYALCAM_ID] = @LOYALCAM_ID, [LOYALTY_MEMNUM] = @LOYALTY_MEMNUM, [LOY_POINTS_ACCUM] = @LOY_POINTS_ACCUM, " & _
            "[LOY_QUAL_TO_REDEEM] = @LOY_QUAL_TO_REDEEM, [DT_LASTUPDATED] = @DT_LASTUPDATED, " & _
            "[LABOUR_PRICE_CODE] = @LABOUR_PRICE_CODE, " & _
            "[IS_COMPANY] = @IS_COMPANY, [PERMS_ALLOWED] = @PERMS_ALLOWED, " & _
            "[STREET_COUNTRY] = @STREET_COUNTRY, [POSTAL_COUNTRY] = @POSTAL_COUNTRY, [DEL_COUNTRY] = @DEL_COUNTRY, " & _
            "[OSO_UID] = @OSO_UID, [OSO_PWD] = @OSO_PWD, [OSO_WAU_Rec] = @OSO_WAU_Rec, [OSO_Active] = @OSO_Active, " & _
            "[CO_EXT_ID] = @CO_EXT_ID, " & _
            "[SERVER_ERROR] = @SERVER_ERROR, [SYNC_TOKEN] = @SYNC_TOKEN, [SYNC_NEW_REC] = @SYNC_NEW_REC " & _
            "WHERE [RECNUM] = @RECNUM"
        ' All failures below, from opening the connection to running the statement, come out as
        ' one ApplicationException that keeps the original as its InnerException.
        Try
            ' The Using blocks dispose the command and the connection even when Open or
            ' ExecuteNonQuery throws, so a failed update does not hold a pooled connection.
            Using SQLConn As New SqlConnection(g_strConnectionString)

                SQLConn.Open()
                Using SQLCmd As New SqlCommand(strSql, SQLConn)
                    ' These parameters are added by name and type only, with no size, precision or
                    ' scale. SqlClient takes the size from the value it is given, so the column
                    ' limits in the list above are enforced by the server, not here.
                    SQLCmd.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                    SQLCmd.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                    SQLCmd.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                    SQLCmd.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                    SQLCmd.Parameters.Add("@ACAREA_ID", SqlDbType.Int).Value = intACAREA_ID
                    SQLCmd.Parameters.Add("@ACGROUP_ID", SqlDbType.Int).Value = intACGROUP_ID
                    ' A parameter whose Value is Nothing counts as not supplied in ADO.NET and the
                    ' command fails. DBNull.Value is what sends SQL NULL, hence the explicit
                    ' branch.
                    If strCODE Is Nothing Then
                        SQLCmd.Parameters.Add("@CODE", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        SQLCmd.Parameters.Add("@CODE", SqlDbType.VarChar).Value = strCODE
                    End If
                    If strDESC Is Nothing Then
                        SQLCmd.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        SQLCmd.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                    End If
                    ' SQL Server datetime starts at 1753-01-01. An unset Date (0001-01-01) passed
                    ' here or to the other DateTime parameters is rejected by the server and comes
                    ' back as the wrapped ApplicationException.
                    SQLCmd.Parameters.Add("@DATE_CREATED", SqlDbType.DateTime).Value = dtDATE_CREATED
                    SQLCmd.Parameters.Add("@OPENING_BALANCE", SqlDbType.Decimal).Value = decOPENING_BALANCE
                    SQLCmd.Parameters.Add("@CURRENT_BALANCE", SqlDbType.Decimal).Value = decCURRENT_BALANCE
                    SQLCmd.Parameters.Add("@CREDIT_RETURN", SqlDbType.Decimal).Value = decCREDIT_RETURN
                    ' The char(1) columns take a single character. A longer string is refused by
                    ' the server as truncation rather than cut short.
                    SQLCmd.Parameters.Add("@TYPE", SqlDbType.Char).Value = strTYPE
                    SQLCmd.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                    SQLCmd.Parameters.Add("@INTERNAL", SqlDbType.Char).Value = strINTERNAL
                    SQLCmd.Parameters.Add("@BILLING_ACCOUNT", SqlDbType.Int).Value = intBILLING_ACCOUNT
                    SQLCmd.Parameters.Add("@STREET_ADDRESS", SqlDbType.VarChar).Value = strSTREET_ADDRESS
                    SQLCmd.Parameters.Add("@STREET_SUBURB", SqlDbType.VarChar).Value = strSTREET_SUBURB
                    SQLCmd.Parameters.Add("@STREET_STATE", SqlDbType.VarChar).Value = strSTREET_STATE
                    SQLCmd.Parameters.Add("@STREET_POSTCODE", SqlDbType.VarChar).Value = strSTREET_POSTCODE
                    SQLCmd.Parameters.Add("@POSTAL_ADDRESS", SqlDbType.VarChar).Value = strPOSTAL_ADDRESS
                    SQLCmd.Parameters.Add("@POSTAL_SUBURB", SqlDbType.VarChar).Value = strPOSTAL_SUBURB
                    SQLCmd.Parameters.Add("@POSTAL_STATE", SqlDbType.VarChar).Value = strPOSTAL_STATE
                    SQLCmd.Parameters.Add("@POSTAL_POSTCODE", SqlDbType.VarChar).Value = strPOSTAL_POSTCODE
                    SQLCmd.Parameters.Add("@DEL_ADDRESS", SqlDbType.VarChar).Value = strDEL_ADDRESS
                    SQLCmd.Parameters.Add("@DEL_SUBURB", SqlDbType.VarChar).Value = strDEL_SUBURB
                    SQLCmd.Parameters.Add("@DEL_STATE", SqlDbType.VarChar).Value = strDEL_STATE
                    SQLCmd.Parameters.Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = strDEL_POSTCODE
                    SQLCmd.Parameters.Add("@REFERENCE", SqlDbType.VarChar).Value = strREFERENCE
                    SQLCmd.Parameters.Add("@CREDLIMIT_TYPE", SqlDbType.Char).Value = strCREDLIMIT_TYPE
                    SQLCmd.Parameters.Add("@CREDLIMIT_AMT", SqlDbType.Decimal).Value = decCREDLIMIT_AMT
                    ' A Short argument always fits smallint (-32768 to 32767), so this cannot
                    ' overflow on the client side.
                    SQLCmd.Parameters.Add("@CREDLIMIT_DAYS", SqlDbType.SmallInt).Value = shtCREDLIMIT_DAYS
                    SQLCmd.Parameters.Add("@CREDLIMIT_STOP", SqlDbType.Char).Value = strCREDLIMIT_STOP
                    SQLCmd.Parameters.Add("@TAX_EXEMPT_NUM", SqlDbType.VarChar).Value = strTAX_EXEMPT_NUM
                    SQLCmd.Parameters.Add("@RETAIL_WSALE", SqlDbType.Char).Value = strRETAIL_WSALE
                    SQLCmd.Parameters.Add("@SALES_AREA", SqlDbType.VarChar).Value = strSALES_AREA
                    SQLCmd.Parameters.Add("@DELIVERY_AMT", SqlDbType.Decimal).Value = decDELIVERY_AMT
                    SQLCmd.Parameters.Add("@PRICE_CODE", SqlDbType.Int).Value = intPRICE_CODE
                    SQLCmd.Parameters.Add("@ORDERNUM_REQ", SqlDbType.Char).Value = strORDERNUM_REQ
                    SQLCmd.Parameters.Add("@BF_OR_OI", SqlDbType.Char).Value = strBF_OR_OI
                    SQLCmd.Parameters.Add("@CASH_OR_ACCOUNT", SqlDbType.Char).Value = strCASH_OR_ACCOUNT
                    SQLCmd.Parameters.Add("@RRP_DISPLAY", SqlDbType.Char).Value = strRRP_DISPLAY
                    SQLCmd.Parameters.Add("@ACCOUNT_FEE", SqlDbType.Decimal).Value = decACCOUNT_FEE
                    SQLCmd.Parameters.Add("@LAST_STATEMENT", SqlDbType.DateTime).Value = dtLAST_STATEMENT
                    SQLCmd.Parameters.Add("@MATRIX_COUNT", SqlDbType.Int).Value = intMATRIX_COUNT
                    SQLCmd.Parameters.Add("@LEAD_TIME", SqlDbType.SmallInt).Value = shtLEAD_TIME
                    SQLCmd.Parameters.Add("@CHEQUE_NAME", SqlDbType.VarChar).Value = strCHEQUE_NAME
                    SQLCmd.Parameters.Add("@BANK_NAME", SqlDbType.VarChar).Value = strBANK_NAME
                    SQLCmd.Parameters.Add("@BANK_BRANCH", SqlDbType.VarChar).Value = strBANK_BRANCH
                    SQLCmd.Parameters.Add("@BANK_ACCOUNT", SqlDbType.VarChar).Value = strBANK_ACCOUNT
                    SQLCmd.Parameters.Add("@ACCOUNT_NUMBER", SqlDbType.VarChar).Value = strACCOUNT_NUMBER
                    SQLCmd.Parameters.Add("@NUMBER_VEHICLES", SqlDbType.Int).Value = intNUMBER_VEHICLES
                    SQLCmd.Parameters.Add("@COMMENTS", SqlDbType.VarChar).Value = strCOMMENTS
                    SQLCmd.Parameters.Add("@EFT", SqlDbType.Char).Value = strEFT
                    SQLCmd.Parameters.Add("@PRINTER_NUMBER", SqlDbType.SmallInt).Value = shtPRINTER_NUMBER
                    SQLCmd.Parameters.Add("@DRIVERS_LICENCE", SqlDbType.VarChar).Value = strDRIVERS_LICENCE
                    SQLCmd.Parameters.Add("@LICENCE_EXPIRY", SqlDbType.VarChar).Value = strLICENCE_EXPIRY
                    SQLCmd.Parameters.Add("@DATE_OF_BIRTH", SqlDbType.DateTime).Value = dtDATE_OF_BIRTH
                    SQLCmd.Parameters.Add("@FLOORPLAN_AMT", SqlDbType.Decimal).Value = decFLOORPLAN_AMT
                    SQLCmd.Parameters.Add("@ABN", SqlDbType.VarChar).Value = strABN
                    SQLCmd.Parameters.Add("@NOT_GST_REG", SqlDbType.Char).Value = strNOT_GST_REG
                    SQLCmd.Parameters.Add("@DEALER_LICENCE", SqlDbType.VarChar).Value = strDEALER_LICENCE
                    SQLCmd.Parameters.Add("@INACTIVE", SqlDbType.Char).Value = strINACTIVE
                    If strDISPLAY_NAME Is Nothing Then
                        SQLCmd.Parameters.Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        SQLCmd.Parameters.Add("@DISPLAY_NAME", SqlDbType.VarChar).Value = strDISPLAY_NAME
                    End If
                    SQLCmd.Parameters.Add("@PRICE_INC_GST", SqlDbType.Char).Value = strPRICE_INC_GST
                    SQLCmd.Parameters.Add("@ORDER_NUM_QTY", SqlDbType.SmallInt).Value = shtORDER_NUM_QTY
                    SQLCmd.Parameters.Add("@GENDER", SqlDbType.Char).Value = strGENDER
                    SQLCmd.Parameters.Add("@PRIVACY", SqlDbType.Char).Value = strPRIVACY
                    SQLCmd.Parameters.Add("@USE_BACKORDER", SqlDbType.Char).Value = strUSE_BACKORDER
                    SQLCmd.Parameters.Add("@CASH_PRINT_OPT", SqlDbType.Char).Value = strCASH_PRINT_OPT
                    If strCODE2 Is Nothing Then
                        SQLCmd.Parameters.Add("@CODE2", SqlDbType.Char).Value = DBNull.Value
                    Else
                        SQLCmd.Parameters.Add("@CODE2", SqlDbType.Char).Value = strCODE2
                    End If
                    SQLCmd.Parameters.Add("@ZERO_DATE", SqlDbType.DateTime).Value = dtZERO_DATE
                    SQLCmd.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                    SQLCmd.Parameters.Add("@SOURCE", SqlDbType.Char).Value = strSOURCE
                    SQLCmd.Parameters.Add("@CUSTOMERSTATUS", SqlDbType.Char).Value = strCUSTOMERSTATUS
                    SQLCmd.Parameters.Add("@AMOUNT1", SqlDbType.Decimal).Value = decAMOUNT1
                    SQLCmd.Parameters.Add("@AMOUNT2", SqlDbType.Decimal).Value = decAMOUNT2
                    SQLCmd.Parameters.Add("@AMOUNT3", SqlDbType.Decimal).Value = decAMOUNT3
                    SQLCmd.Parameters.Add("@PRINT_BPAY", SqlDbType.Char).Value = strPRINT_BPAY
                    SQLCmd.Parameters.Add("@BPAY_REFERENCE", SqlDbType.Char).Value = strBPAY_REFERENCE
                    SQLCmd.Parameters.Add("@BPAY_TYPE", SqlDbType.Char).Value = strBPAY_TYPE
                    SQLCmd.Parameters.Add("@LOYALCAM_ID", SqlDbType.Int).Value = intLOYALCAM_ID
                    SQLCmd.Parameters.Add("@LOYALTY_MEMNUM", SqlDbType.Char).Value = strLOYALTY_MEMNUM
                    SQLCmd.Parameters.Add("@LOY_POINTS_ACCUM", SqlDbType.Decimal).Value = decLOY_POINTS_ACCUM
                    SQLCmd.Parameters.Add("@LOY_QUAL_TO_REDEEM", SqlDbType.Char).Value = strLOY_QUAL_TO_REDEEM
                    SQLCmd.Parameters.Add("@DT_LASTUPDATED", SqlDbType.DateTime).Value = dtDT_LASTUPDATED
                    SQLCmd.Parameters.Add("@LABOUR_PRICE_CODE", SqlDbType.Char).Value = strLABOUR_PRICE_CODE
                    SQLCmd.Parameters.Add("@IS_COMPANY", SqlDbType.Char).Value = strIS_COMPANY
                    SQLCmd.Parameters.Add("@PERMS_ALLOWED", SqlDbType.VarChar).Value = strPERMS_ALLOWED
                    SQLCmd.Parameters.Add("@STREET_COUNTRY", SqlDbType.VarChar).Value = strSTREET_COUNTRY
                    SQLCmd.Parameters.Add("@POSTAL_COUNTRY", SqlDbType.VarChar).Value = strPOSTAL_COUNTRY
                    SQLCmd.Parameters.Add("@DEL_COUNTRY", SqlDbType.VarChar).Value = strDEL_COUNTRY
                    SQLCmd.Parameters.Add("@OSO_UID", SqlDbType.Char).Value = strOSO_UID
                    SQLCmd.Parameters.Add("@OSO_PWD", SqlDbType.Char).Value = strOSO_PWD
                    SQLCmd.Parameters.Add("@OSO_WAU_Rec", SqlDbType.Int).Value = intOSO_WAU_Rec
                    SQLCmd.Parameters.Add("@OSO_Active", SqlDbType.Char).Value = strOSO_Active
                    SQLCmd.Parameters.Add("@CO_EXT_ID", SqlDbType.Int).Value = intCO_EXT_ID
                    SQLCmd.Parameters.Add("@SERVER_ERROR", SqlDbType.Char).Value = strSERVER_ERROR
                    ' Nullable(Of Integer) without a value goes out as NULL. With a value it goes
                    ' out as that number, for example 5 is stored as 5.
                    If intSYNC_TOKEN.HasValue = False Then
                        SQLCmd.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                    Else
                        SQLCmd.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                    End If
                    If intSYNC_NEW_REC.HasValue = False Then
                        SQLCmd.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                    Else
                        SQLCmd.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                    End If

                    For Each p As SqlParameter In SQLCmd.Parameters
                        If p.Value Is Nothing Then p.Value = DBNull.Value
                    Next

                    ' The row count from ExecuteNonQuery is discarded, so an update that touches
                    ' zero rows returns normally with no error.
                    SQLCmd.ExecuteNonQuery()
                End Using
                ' Close before the end of Using is harmless. Disposing an already closed
                ' connection does not throw.
                SQLConn.Close()
            End Using
        Catch Ex1 As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so the general handler below does not
            ' wrap it in an ApplicationException.
            Throw
        Catch Ex As Exception
            ' Example message: clsDbACCOUNT.Update: Error updating record in table "ACCOUNT":
            ' followed by the server's own text. The caller can reach the original exception
            ' through InnerException.
            Throw New ApplicationException("clsDbACCOUNT.Update: Error updating record in table ""ACCOUNT"": " & Ex.Message, Ex)
        End Try
    End Sub


    Friend Shared Sub Update(ByVal ParamArray aspParams As SqlParameter())
        ' Holds one "[column] = @name" pair per parameter, in the order the parameters were
        ' passed.
        Dim sParamPairs As New List(Of String)

        ' The ApplicationException raised for a bad name is caught by the general handler below
        ' and wrapped again. The caller sees, for example: clsDbACCOUNT.Update: Error updating
        ' record in table "ACCOUNT": Parameter name missing leading '@'. Parameter: INACTIVE
        Try
            For Each sp As SqlParameter In aspParams
                ' Names are checked before any connection is opened, so a malformed name fails
                ' without touching the database. A Nothing element in the array fails here too and
                ' is wrapped the same way.
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    ' The column name is the parameter name with its leading "@" removed. The same
                    ' parameter name is then reused as the placeholder, so the SQL text and the
                    ' bound parameters cannot drift apart.
                    If sp.ParameterName <> "@RECNUM" Then sParamPairs.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            ' String.Join joins the pairs with ", ", and @RECNUM picks the row. For @INACTIVE,
            ' @DT_LASTUPDATED and @RECNUM this gives: UPDATE [ACCOUNT] SET [INACTIVE] = @INACTIVE,
            ' [DT_LASTUPDATED] = @DT_LASTUPDATED WHERE [RECNUM] = @RECNUM
            Dim strSql As String = "UPDATE [ACCOUNT] SET " & String.Join(", ", sParamPairs.ToArray) & " WHERE [RECNUM] = @RECNUM"

            Using SQLConn As New SqlConnection(g_strConnectionString)

                ' The connection is opened only after the SQL text is built. A validation failure
                ' above never costs a round trip.
                SQLConn.Open()
                Using SQLCmd As New SqlCommand(strSql, SQLConn)
                    ' A SqlParameter can belong to only one parameter collection at a time.
                    ' Passing objects still attached to another command makes AddRange throw, and
                    ' that error reaches the caller wrapped like any other.
                    SQLCmd.Parameters.AddRange(aspParams)

                    ' As in the full-record overload, the affected row count is ignored. Zero
                    ' matching rows is not reported.
                    SQLCmd.ExecuteNonQuery()
                End Using
                SQLConn.Close()
            End Using
        Catch Ex1 As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as is rather than wrapped, matching the other
            ' overload.
            Throw
        Catch Ex As Exception
            ' The same prefix and table name are used as in the full-record overload, so callers
            ' can handle both overloads alike. The original exception stays available as
            ' InnerException.
            Throw New ApplicationException("clsDbACCOUNT.Update: Error updating record in table ""ACCOUNT"": " & Ex.Message, Ex)
        End Try
    End Sub

End Class
