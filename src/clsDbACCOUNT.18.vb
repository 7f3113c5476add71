' Defines the in-memory account table as a typed ADO.NET DataTable, together with its matching
' typed DataRow. InitClass builds the column set, giving each column its name, CLR type and null
' rule. Rows are created through NewACCOUNTRow, which the base table routes through
' NewRowFromBuilder, so each row is a clsDrACCOUNT tied to this table. Each row caches its owning
' table so its typed properties can read and write cells through that table's column objects. Row
' changes and deletions raised by the base DataTable are raised again as typed events that carry
' the row already cast to clsDrACCOUNT.
Imports System
Imports System.Data


Partial Friend NotInheritable Class clsDbACCOUNT
	Partial Friend Class clsDtACCOUNT
		Inherits TypedTableBase(Of clsDrACCOUNT)

#Region " Private Member Definitions "
		''' <summary>
		''' Creates the columns in a fixed order and adds each to the table, assigning the matching
		''' m_dc field at the same time so that accessors can index cells by column object rather
		''' than by name. The order of the Columns.Add calls sets each column's ordinal, so
		''' ItemArray and index-based access follow it; inserting a column in the middle shifts the
		''' ordinal of every column after it. No DefaultValue is set on any column, so every cell of
		''' a freshly created row starts as DBNull.
		''' </summary>
		Private Sub InitClass()
               ' Every column uses the same constructor shape: a Nothing expression makes it a
               ' stored column rather than a computed one, and MappingType.Element writes it as a
               ' child element when the table is serialised to XML.
               m_dcRECNUM = New DataColumn("RECNUM", GetType(Integer), Nothing, MappingType.Element)
			' AllowDBNull = False is enforced by the DataTable itself: adding a row through
			' Rows.Add while this cell is still DBNull throws NoNullAllowedException, and so does
			' committing DBNull into it on a row already in the table. With no default value, a
			' caller must set RECNUM and every other non-nullable column before adding the row.
			m_dcRECNUM.AllowDBNull = false
			Me.Columns.Add(m_dcRECNUM)
			m_dcCOMPANY_ID = New DataColumn("COMPANY_ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcCOMPANY_ID.AllowDBNull = false
			Me.Columns.Add(m_dcCOMPANY_ID)
			m_dcBRANCH_ID = New DataColumn("BRANCH_ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcBRANCH_ID.AllowDBNull = false
			Me.Columns.Add(m_dcBRANCH_ID)
			m_dcID = New DataColumn("ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcID.AllowDBNull = false
			Me.Columns.Add(m_dcID)
			m_dcACAREA_ID = New DataColumn("ACAREA_ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcACAREA_ID.AllowDBNull = false
			Me.Columns.Add(m_dcACAREA_ID)
			m_dcACGROUP_ID = New DataColumn("ACGROUP_ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcACGROUP_ID.AllowDBNull = false
			Me.Columns.Add(m_dcACGROUP_ID)
			m_dcCODE = New DataColumn("CODE", GetType(String), Nothing, MappingType.Element)
               ' CODE is one of only six columns that accept DBNull, the others being DESC,
               ' DISPLAY_NAME, CODE2, SYNC_TOKEN and SYNC_NEW_REC. Rows may be added with these
               ' left unset, so code reading them has to check for DBNull before casting.
               m_dcCODE.AllowDBNull = True
			Me.Columns.Add(m_dcCODE)
			m_dcDESC = New DataColumn("DESC", GetType(String), Nothing, MappingType.Element)
               m_dcDESC.AllowDBNull = True
			Me.Columns.Add(m_dcDESC)
			' DBNull is refused here, so a row cannot leave this date empty; some actual DateTime
			' value has to be assigned before the row is added.
			m_dcDATE_CREATED = New DataColumn("DATE_CREATED", GetType(DateTime), Nothing, MappingType.Element)
			m_dcDATE_CREATED.AllowDBNull = false
			Me.Columns.Add(m_dcDATE_CREATED)
			' Amounts are stored as Decimal, so sums and balances avoid binary floating-point
			' rounding; for example, 0.1 plus 0.2 stays exactly 0.3.
			m_dcOPENING_BALANCE = New DataColumn("OPENING_BALANCE", GetType(Decimal), Nothing, MappingType.Element)
			m_dcOPENING_BALANCE.AllowDBNull = false
			Me.Columns.Add(m_dcOPENING_BALANCE)
			m_dcCURRENT_BALANCE = New DataColumn("CURRENT_BALANCE", GetType(Decimal), Nothing, MappingType.Element)
			m_dcCURRENT_BALANCE.AllowDBNull = false
			Me.Columns.Add(m_dcCURRENT_BALANCE)
			m_dcCREDIT_RETURN = New DataColumn("CREDIT_RETURN", GetType(Decimal), Nothing, MappingType.Element)
			m_dcCREDIT_RETURN.AllowDBNull = false
			Me.Columns.Add(m_dcCREDIT_RETURN)
			' TYPE and many similar single-value fields are stored as String with nulls refused.
			' The column itself imposes no length limit or list of allowed values, so any check on
			' the codes stored here has to happen outside the table.
			m_dcTYPE = New DataColumn("TYPE", GetType(String), Nothing, MappingType.Element)
			m_dcTYPE.AllowDBNull = false
			Me.Columns.Add(m_dcTYPE)
			m_dcGLCHART_ID = New DataColumn("GLCHART_ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcGLCHART_ID.AllowDBNull = false
			Me.Columns.Add(m_dcGLCHART_ID)
			m_dcINTERNAL = New DataColumn("INTERNAL", GetType(String), Nothing, MappingType.Element)
			m_dcINTERNAL.AllowDBNull = false
			Me.Columns.Add(m_dcINTERNAL)
			m_dcBILLING_ACCOUNT = New DataColumn("BILLING_ACCOUNT", GetType(Integer), Nothing, MappingType.Element)
			m_dcBILLING_ACCOUNT.AllowDBNull = false
			Me.Columns.Add(m_dcBILLING_ACCOUNT)
			m_dcSTREET_ADDRESS = New DataColumn("STREET_ADDRESS", GetType(String), Nothing, MappingType.Element)
			m_dcSTREET_ADDRESS.AllowDBNull = false
			Me.Columns.Add(m_dcSTREET_ADDRESS)
			m_dcSTREET_SUBURB = New DataColumn("STREET_SUBURB", GetType(String), Nothing, MappingType.Element)
			m_dcSTREET_SUBURB.AllowDBNull = false
			Me.Columns.Add(m_dcSTREET_SUBURB)
			m_dcSTREET_STATE = New DataColumn("STREET_STATE", GetType(String), Nothing, MappingType.Element)
			m_dcSTREET_STATE.AllowDBNull = false
			Me.Columns.Add(m_dcSTREET_STATE)
			m_dcSTREET_POSTCODE = New DataColumn("STREET_POSTCODE", GetType(String), Nothing, MappingType.Element)
			m_dcSTREET_POSTCODE.AllowDBNull = false
			Me.Columns.Add(m_dcSTREET_POSTCODE)
			m_dcPOSTAL_ADDRESS = New DataColumn("POSTAL_ADDRESS", GetType(String), Nothing, MappingType.Element)
			m_dcPOSTAL_ADDRESS.AllowDBNull = false
			Me.Columns.Add(m_dcPOSTAL_ADDRESS)
			m_dcPOSTAL_SUBURB = New DataColumn("POSTAL_SUBURB", GetType(String), Nothing, MappingType.Element)
			m_dcPOSTAL_SUBURB.AllowDBNull = false
			Me.Columns.Add(m_dcPOSTAL_SUBURB)
			m_dcPOSTAL_STATE = New DataColumn("POSTAL_STATE", GetType(String), Nothing, MappingType.Element)
			m_dcPOSTAL_STATE.AllowDBNull = false
			Me.Columns.Add(m_dcPOSTAL_STATE)
			m_dcPOSTAL_POSTCODE = New DataColumn("POSTAL_POSTCODE", GetType(String), Nothing, MappingType.Element)
			m_dcPOSTAL_POSTCODE.AllowDBNull = false
			Me.Columns.Add(m_dcPOSTAL_POSTCODE)
			m_dcDEL_ADDRESS = New DataColumn("DEL_ADDRESS", GetType(String), Nothing, MappingType.Element)
			m_dcDEL_ADDRESS.AllowDBNull = false
			Me.Columns.Add(m_dcDEL_ADDRESS)
			m_dcDEL_SUBURB = New DataColumn("DEL_SUBURB", GetType(String), Nothing, MappingType.Element)
			m_dcDEL_SUBURB.AllowDBNull = false
			Me.Columns.Add(m_dcDEL_SUBURB)
			m_dcDEL_STATE = New DataColumn("DEL_STATE", GetType(String), Nothing, MappingType.Element)
			m_dcDEL_STATE.AllowDBNull = false
			Me.Columns.Add(m_dcDEL_STATE)
			m_dcDEL_POSTCODE = New DataColumn("DEL_POSTCODE", GetType(String), Nothing, MappingType.Element)
			m_dcDEL_POSTCODE.AllowDBNull = false
			Me.Columns.Add(m_dcDEL_POSTCODE)
			m_dcREFERENCE = New DataColumn("REFERENCE", GetType(String), Nothing, MappingType.Element)
			m_dcREFERENCE.AllowDBNull = false
			Me.Columns.Add(m_dcREFERENCE)
			m_dcCREDLIMIT_TYPE = New DataColumn("CREDLIMIT_TYPE", GetType(String), Nothing, MappingType.Element)
			m_dcCREDLIMIT_TYPE.AllowDBNull = false
			Me.Columns.Add(m_dcCREDLIMIT_TYPE)
			m_dcCREDLIMIT_AMT = New DataColumn("CREDLIMIT_AMT", GetType(Decimal), Nothing, MappingType.Element)
			m_dcCREDLIMIT_AMT.AllowDBNull = false
			Me.Columns.Add(m_dcCREDLIMIT_AMT)
			' The Int16 columns (CREDLIMIT_DAYS, LEAD_TIME, PRINTER_NUMBER and ORDER_NUM_QTY) hold
			' only values from -32768 to 32767. Assigning a larger number, such as 40000, fails
			' conversion to the column type and throws rather than being truncated.
			m_dcCREDLIMIT_DAYS = New DataColumn("CREDLIMIT_DAYS", GetType(Int16), Nothing, MappingType.Element)
			m_dcCREDLIMIT_DAYS.AllowDBNull = false
			Me.Columns.Add(m_dcCREDLIMIT_DAYS)
			m_dcCREDLIMIT_STOP = New DataColumn("CREDLIMIT_STOP", GetType(String), Nothing, MappingType.Element)
			m_dcCREDLIMIT_STOP.AllowDBNull = false
			Me.Columns.Add(m_dcCREDLIMIT_STOP)
			m_dcTAX_EXEMPT_NUM = New DataColumn("TAX_EXEMPT_NUM", GetType(String), Nothing, MappingType.Element)
			m_dcTAX_EXEMPT_NUM.AllowDBNull = false
			Me.Columns.Add(m_dcTAX_EXEMPT_NUM)
			m_dcRETAIL_WSALE = New DataColumn("RETAIL_WSALE", GetType(String), Nothing, MappingType.Element)
			m_dcRETAIL_WSALE.AllowDBNull = false
			Me.Columns.Add(m_dcRETAIL_WSALE)
			m_dcSALES_AREA = New DataColumn("SALES_AREA", GetType(String), Nothing, MappingType.Element)
			m_dcSALES_AREA.AllowDBNull = false
			Me.Columns.Add(m_dcSALES_AREA)
			m_dcDELIVERY_AMT = New DataColumn("DELIVERY_AMT", GetType(Decimal), Nothing, MappingType.Element)
			m_dcDELIVERY_AMT.AllowDBNull = false
			Me.Columns.Add(m_dcDELIVERY_AMT)
			m_dcPRICE_CODE = New DataColumn("PRICE_CODE", GetType(Integer), Nothing, MappingType.Element)
			m_dcPRICE_CODE.AllowDBNull = false
			Me.Columns.Add(m_dcPRICE_CODE)
			m_dcORDERNUM_REQ = New DataColumn("ORDERNUM_REQ", GetType(String), Nothing, MappingType.Element)
			m_dcORDERNUM_REQ.AllowDBNull = false
			Me.Columns.Add(m_dcORDERNUM_REQ)
			m_dcBF_OR_OI = New DataColumn("BF_OR_OI", GetType(String), Nothing, MappingType.Element)
			m_dcBF_OR_OI.AllowDBNull = false
			Me.Columns.Add(m_dcBF_OR_OI)
			m_dcCASH_OR_ACCOUNT = New DataColumn("CASH_OR_ACCOUNT", GetType(String), Nothing, MappingType.Element)
			m_dcCASH_OR_ACCOUNT.AllowDBNull = false
			Me.Columns.Add(m_dcCASH_OR_ACCOUNT)
			m_dcRRP_DISPLAY = New DataColumn("RRP_DISPLAY", GetType(String), Nothing, MappingType.Element)
			m_dcRRP_DISPLAY.AllowDBNull = false
			Me.Columns.Add(m_dcRRP_DISPLAY)
			m_dcACCOUNT_FEE = New DataColumn("ACCOUNT_FEE", GetType(Decimal), Nothing, MappingType.Element)
			m_dcACCOUNT_FEE.AllowDBNull = false
			Me.Columns.Add(m_dcACCOUNT_FEE)
			m_dcLAST_STATEMENT = New DataColumn("LAST_STATEMENT", GetType(DateTime), Nothing, MappingType.Element)
			m_dcLAST_STATEMENT.AllowDBNull = false
			Me.Columns.Add(m_dcLAST_STATEMENT)
			m_dcMATRIX_COUNT = New DataColumn("MATRIX_COUNT", GetType(Integer), Nothing, MappingType.Element)
			m_dcMATRIX_COUNT.AllowDBNull = false
			Me.Columns.Add(m_dcMATRIX_COUNT)
			m_dcLEAD_TIME = New DataColumn("LEAD_TIME", GetType(Int16), Nothing, MappingType.Element)
			m_dcLEAD_TIME.AllowDBNull = false
			Me.Columns.Add(m_dcLEAD_TIME)
			m_dcCHEQUE_NAME = New DataColumn("CHEQUE_NAME", GetType(String), Nothing, MappingType.Element)
			m_dcCHEQUE_NAME.AllowDBNull = false
			Me.Columns.Add(m_dcCHEQUE_NAME)
			m_dcBANK_NAME = New DataColumn("BANK_NAME", GetType(String), Nothing, MappingType.Element)
			m_dcBANK_NAME.AllowDBNull = false
			Me.Columns.Add(m_dcBANK_NAME)
			m_dcBANK_BRANCH = New DataColumn("BANK_BRANCH", GetType(String), Nothing, MappingType.Element)
			m_dcBANK_BRANCH.AllowDBNull = false
			Me.Columns.Add(m_dcBANK_BRANCH)
			m_dcBANK_ACCOUNT = New DataColumn("BANK_ACCOUNT", GetType(String), Nothing, MappingType.Element)
			m_dcBANK_ACCOUNT.AllowDBNull = false
			Me.Columns.Add(m_dcBANK_ACCOUNT)
			m_dcACCOUNT_NUMBER = New DataColumn("ACCOUNT_NUMBER", GetType(String), Nothing, MappingType.Element)
			m_dcACCOUNT_NUMBER.AllowDBNull = false
			Me.Columns.Add(m_dcACCOUNT_NUMBER)
			m_dcNUMBER_VEHICLES = New DataColumn("NUMBER_VEHICLES", GetType(Integer), Nothing, MappingType.Element)
			m_dcNUMBER_VEHICLES.AllowDBNull = false
			Me.Columns.Add(m_dcNUMBER_VEHICLES)
			m_dcCOMMENTS = New DataColumn("COMMENTS", GetType(String), Nothing, MappingType.Element)
			m_dcCOMMENTS.AllowDBNull = false
			Me.Columns.Add(m_dcCOMMENTS)
			m_dcEFT = New DataColumn("EFT", GetType(String), Nothing, MappingType.Element)
			m_dcEFT.AllowDBNull = false
			Me.Columns.Add(m_dcEFT)
			m_dcPRINTER_NUMBER = New DataColumn("PRINTER_NUMBER", GetType(Int16), Nothing, MappingType.Element)
			m_dcPRINTER_NUMBER.AllowDBNull = false
			Me.Columns.Add(m_dcPRINTER_NUMBER)
			m_dcDRIVERS_LICENCE = New DataColumn("DRIVERS_LICENCE", GetType(String), Nothing, MappingType.Element)
			m_dcDRIVERS_LICENCE.AllowDBNull = false
			Me.Columns.Add(m_dcDRIVERS_LICENCE)
			' Unlike DATE_OF_BIRTH, LICENCE_EXPIRY is typed String, so the table does no date
			' parsing or validation on it; whatever text is assigned is stored as it stands.
			m_dcLICENCE_EXPIRY = New DataColumn("LICENCE_EXPIRY", GetType(String), Nothing, MappingType.Element)
			m_dcLICENCE_EXPIRY.AllowDBNull = false
			Me.Columns.Add(m_dcLICENCE_EXPIRY)
			m_dcDATE_OF_BIRTH = New DataColumn("DATE_OF_BIRTH", GetType(DateTime), Nothing, MappingType.Element)
			m_dcDATE_OF_BIRTH.AllowDBNull = false
			Me.Columns.Add(m_dcDATE_OF_BIRTH)
			m_dcFLOORPLAN_AMT = New DataColumn("FLOORPLAN_AMT", GetType(Decimal), Nothing, MappingType.Element)
			m_dcFLOORPLAN_AMT.AllowDBNull = false
			Me.Columns.Add(m_dcFLOORPLAN_AMT)
			m_dcABN = New DataColumn("ABN", GetType(String), Nothing, MappingType.Element)
			m_dcABN.AllowDBNull = false
			Me.Columns.Add(m_dcABN)
			m_dcNOT_GST_REG = New DataColumn("NOT_GST_REG", GetType(String), Nothing, MappingType.Element)
			m_dcNOT_GST_REG.AllowDBNull = false
			Me.Columns.Add(m_dcNOT_GST_REG)
			m_dcDEALER_LICENCE = New DataColumn("DEALER_LICENCE", GetType(String), Nothing, MappingType.Element)
			m_dcDEALER_LICENCE.AllowDBNull = false
			Me.Columns.Add(m_dcDEALER_LICENCE)
			m_dcINACTIVE = New DataColumn("INACTIVE", GetType(String), Nothing, MappingType.Element)
			m_dcINACTIVE.AllowDBNull = false
			Me.Columns.Add(m_dcINACTIVE)
			m_dcDISPLAY_NAME = New DataColumn("DISPLAY_NAME", GetType(String), Nothing, MappingType.Element)
               m_dcDISPLAY_NAME.AllowDBNull = True
			Me.Columns.Add(m_dcDISPLAY_NAME)
			m_dcPRICE_INC_GST = New DataColumn("PRICE_INC_GST", GetType(String), Nothing, MappingType.Element)
			m_dcPRICE_INC_GST.AllowDBNull = false
			Me.Columns.Add(m_dcPRICE_INC_GST)
			m_dcORDER_NUM_QTY = New DataColumn("ORDER_NUM_QTY", GetType(Int16), Nothing, MappingType.Element)
			m_dcORDER_NUM_QTY.AllowDBNull = false
			Me.Columns.Add(m_dcORDER_NUM_QTY)
			m_dcGENDER = New DataColumn("GENDER", GetType(String), Nothing, MappingType.Element)
			m_dcGENDER.AllowDBNull = false
			Me.Columns.Add(m_dcGENDER)
			m_dcPRIVACY = New DataColumn("PRIVACY", GetType(String), Nothing, MappingType.Element)
			m_dcPRIVACY.AllowDBNull = false
			Me.Columns.Add(m_dcPRIVACY)
			m_dcUSE_BACKORDER = New DataColumn("USE_BACKORDER", GetType(String), Nothing, MappingType.Element)
			m_dcUSE_BACKORDER.AllowDBNull = false
			Me.Columns.Add(m_dcUSE_BACKORDER)
			m_dcCASH_PRINT_OPT = New DataColumn("CASH_PRINT_OPT", GetType(String), Nothing, MappingType.Element)
			m_dcCASH_PRINT_OPT.AllowDBNull = false
			Me.Columns.Add(m_dcCASH_PRINT_OPT)
			m_dcCODE2 = New DataColumn("CODE2", GetType(String), Nothing, MappingType.Element)
               m_dcCODE2.AllowDBNull = True
			Me.Columns.Add(m_dcCODE2)
			m_dcZERO_DATE = New DataColumn("ZERO_DATE", GetType(DateTime), Nothing, MappingType.Element)
			m_dcZERO_DATE.AllowDBNull = false
			Me.Columns.Add(m_dcZERO_DATE)
			m_dcSALETYPE_ID = New DataColumn("SALETYPE_ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcSALETYPE_ID.AllowDBNull = false
			Me.Columns.Add(m_dcSALETYPE_ID)
			m_dcSOURCE = New DataColumn("SOURCE", GetType(String), Nothing, MappingType.Element)
			m_dcSOURCE.AllowDBNull = false
			Me.Columns.Add(m_dcSOURCE)
			m_dcCUSTOMERSTATUS = New DataColumn("CUSTOMERSTATUS", GetType(String), Nothing, MappingType.Element)
			m_dcCUSTOMERSTATUS.AllowDBNull = false
			Me.Columns.Add(m_dcCUSTOMERSTATUS)
			m_dcAMOUNT1 = New DataColumn("AMOUNT1", GetType(Decimal), Nothing, MappingType.Element)
			m_dcAMOUNT1.AllowDBNull = false
			Me.Columns.Add(m_dcAMOUNT1)
			m_dcAMOUNT2 = New DataColumn("AMOUNT2", GetType(Decimal), Nothing, MappingType.Element)
			m_dcAMOUNT2.AllowDBNull = false
			Me.Columns.Add(m_dcAMOUNT2)
			m_dcAMOUNT3 = New DataColumn("AMOUNT3", GetType(Decimal), Nothing, MappingType.Element)
			m_dcAMOUNT3.AllowDBNull = false
			Me.Columns.Add(m_dcAMOUNT3)
			m_dcPRINT_BPAY = New DataColumn("PRINT_BPAY", GetType(String), Nothing, MappingType.Element)
			m_dcPRINT_BPAY.AllowDBNull = false
			Me.Columns.Add(m_dcPRINT_BPAY)
			m_dcBPAY_REFERENCE = New DataColumn("BPAY_REFERENCE", GetType(String), Nothing, MappingType.Element)
			m_dcBPAY_REFERENCE.AllowDBNull = false
			Me.Columns.Add(m_dcBPAY_REFERENCE)
			m_dcBPAY_TYPE = New DataColumn("BPAY_TYPE", GetType(String), Nothing, MappingType.Element)
			m_dcBPAY_TYPE.AllowDBNull = false
			Me.Columns.Add(m_dcBPAY_TYPE)
			m_dcLOYALCAM_ID = New DataColumn("LOYALCAM_ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcLOYALCAM_ID.AllowDBNull = false
			Me.Columns.Add(m_dcLOYALCAM_ID)
			m_dcLOYALTY_MEMNUM = New DataColumn("LOYALTY_MEMNUM", GetType(String), Nothing, MappingType.Element)
			m_dcLOYALTY_MEMNUM.AllowDBNull = false
			Me.Columns.Add(m_dcLOYALTY_MEMNUM)
			m_dcLOY_POINTS_ACCUM = New DataColumn("LOY_POINTS_ACCUM", GetType(Decimal), Nothing, MappingType.Element)
			m_dcLOY_POINTS_ACCUM.AllowDBNull = false
			Me.Columns.Add(m_dcLOY_POINTS_ACCUM)
			m_dcLOY_QUAL_TO_REDEEM = New DataColumn("LOY_QUAL_TO_REDEEM", GetType(String), Nothing, MappingType.Element)
			m_dcLOY_QUAL_TO_REDEEM.AllowDBNull = false
			Me.Columns.Add(m_dcLOY_QUAL_TO_REDEEM)
			m_dcDT_LASTUPDATED = New DataColumn("DT_LASTUPDATED", GetType(DateTime), Nothing, MappingType.Element)
			m_dcDT_LASTUPDATED.AllowDBNull = false
			Me.Columns.Add(m_dcDT_LASTUPDATED)
			m_dcLABOUR_PRICE_CODE = New DataColumn("LABOUR_PRICE_CODE", GetType(String), Nothing, MappingType.Element)
			m_dcLABOUR_PRICE_CODE.AllowDBNull = false
			Me.Columns.Add(m_dcLABOUR_PRICE_CODE)
			m_dcIS_COMPANY = New DataColumn("IS_COMPANY", GetType(String), Nothing, MappingType.Element)
			m_dcIS_COMPANY.AllowDBNull = false
			Me.Columns.Add(m_dcIS_COMPANY)
			m_dcPERMS_ALLOWED = New DataColumn("PERMS_ALLOWED", GetType(String), Nothing, MappingType.Element)
			m_dcPERMS_ALLOWED.AllowDBNull = false
			Me.Columns.Add(m_dcPERMS_ALLOWED)
			m_dcSTREET_COUNTRY = New DataColumn("STREET_COUNTRY", GetType(String), Nothing, MappingType.Element)
			m_dcSTREET_COUNTRY.AllowDBNull = false
			Me.Columns.Add(m_dcSTREET_COUNTRY)
			m_dcPOSTAL_COUNTRY = New DataColumn("POSTAL_COUNTRY", GetType(String), Nothing, MappingType.Element)
			m_dcPOSTAL_COUNTRY.AllowDBNull = false
			Me.Columns.Add(m_dcPOSTAL_COUNTRY)
			m_dcDEL_COUNTRY = New DataColumn("DEL_COUNTRY", GetType(String), Nothing, MappingType.Element)
			m_dcDEL_COUNTRY.AllowDBNull = false
			Me.Columns.Add(m_dcDEL_COUNTRY)
			m_dcOSO_UID = New DataColumn("OSO_UID", GetType(String), Nothing, MappingType.Element)
			m_dcOSO_UID.AllowDBNull = false
			Me.Columns.Add(m_dcOSO_UID)
			m_dcOSO_PWD = New DataColumn("OSO_PWD", GetType(String), Nothing, MappingType.Element)
			m_dcOSO_PWD.AllowDBNull = false
			Me.Columns.Add(m_dcOSO_PWD)
			m_dcOSO_WAU_Rec = New DataColumn("OSO_WAU_Rec", GetType(Integer), Nothing, MappingType.Element)
			m_dcOSO_WAU_Rec.AllowDBNull = false
			Me.Columns.Add(m_dcOSO_WAU_Rec)
			m_dcOSO_Active = New DataColumn("OSO_Active", GetType(String), Nothing, MappingType.Element)
			m_dcOSO_Active.AllowDBNull = false
			Me.Columns.Add(m_dcOSO_Active)
			m_dcCO_EXT_ID = New DataColumn("CO_EXT_ID", GetType(Integer), Nothing, MappingType.Element)
			m_dcCO_EXT_ID.AllowDBNull = false
			Me.Columns.Add(m_dcCO_EXT_ID)
               m_dcSERVER_ERROR = New DataColumn("SERVER_ERROR", GetType(String), Nothing, MappingType.Element)
               m_dcSERVER_ERROR.AllowDBNull = False
               Me.Columns.Add(m_dcSERVER_ERROR)
			m_dcSYNC_TOKEN = New DataColumn("SYNC_TOKEN", GetType(Integer), Nothing, MappingType.Element)
               ' SYNC_TOKEN and SYNC_NEW_REC are Integer but nullable, so a row can carry DBNull
               ' in them; reading one with a plain CType to Integer throws InvalidCastException
               ' for such rows.
               m_dcSYNC_TOKEN.AllowDBNull = True
			Me.Columns.Add(m_dcSYNC_TOKEN)
			m_dcSYNC_NEW_REC = New DataColumn("SYNC_NEW_REC", GetType(Integer), Nothing, MappingType.Element)
               m_dcSYNC_NEW_REC.AllowDBNull = True
			Me.Columns.Add(m_dcSYNC_NEW_REC)
		End Sub
#End Region

#Region " Public Row Factory "
		''' <summary>
		''' Returns a new detached row of the typed class. The cast cannot fail because the base
		''' NewRow builds its rows through the NewRowFromBuilder override below. The row is not in
		''' the table until it is passed to Rows.Add, and every cell starts as DBNull, so all
		''' non-nullable columns must be filled before that call.
		''' </summary>
		Public Function NewACCOUNTRow() As clsDrACCOUNT
			Return CType(Me.NewRow, clsDrACCOUNT)
		End Function

		''' <summary>
		''' DataTable calls this whenever it materialises a row, whether through NewRow, LoadDataRow
		''' or ImportRow. This is what makes each row of this table a clsDrACCOUNT, and it keeps the
		''' casts in NewACCOUNTRow and in the change-event overrides valid.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
			Return New clsDrACCOUNT(builder)
		End Function

		''' <summary>
		''' Tells the base table which row class to use when it allocates row arrays, such as those
		''' returned by Select, so that those arrays match the rows built above.
		''' </summary>
		Protected Overrides Function GetRowType() As Type
			Return GetType(clsDrACCOUNT)
		End Function
#End Region

#Region " Change Events "
		''' <summary>
		''' Handler signature for the four typed row events raised below; the event arguments carry
		''' the row already cast to clsDrACCOUNT, together with the DataRowAction.
		''' </summary>
		Public Delegate Sub ACCOUNTRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtACCOUNTRowChangeEventArgs)

		Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
			' The base call runs first, so handlers on the untyped RowChanged event see the change
			' before ACCOUNTRowChanged handlers do.
			MyBase.OnRowChanged(e)
			' Fires after the change has been applied, for example after Rows.Add (action Add) or
			' after a committed property set (action Change).
			RaiseEvent ACCOUNTRowChanged(Me, New clsDtACCOUNTRowChangeEventArgs(CType(e.Row, clsDrACCOUNT), e.Action))
		End Sub

		Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			' Fires before the change is applied, with the same base-first ordering as above; an
			' exception thrown by a handler propagates to the code that triggered the change.
			RaiseEvent ACCOUNTRowChanging(Me, New clsDtACCOUNTRowChangeEventArgs(CType(e.Row, clsDrACCOUNT), e.Action))
		End Sub

		Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
			' Raised once the row has been marked Deleted. At this point the row's current values
			' can no longer be read normally; only its original version is available.
			MyBase.OnRowDeleted(e)
			RaiseEvent ACCOUNTRowDeleted(Me, New clsDtACCOUNTRowChangeEventArgs(CType(e.Row, clsDrACCOUNT), e.Action))
		End Sub

		Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
			' Raised before a deletion, while the row's values can still be read, so handlers that
			' need the account's data should use ACCOUNTRowDeleting rather than ACCOUNTRowDeleted.
			MyBase.OnRowDeleting(e)
			RaiseEvent ACCOUNTRowDeleting(Me, New clsDtACCOUNTRowChangeEventArgs(CType(e.Row, clsDrACCOUNT), e.Action))
		End Sub

		''' <summary>
		''' Rows.Remove deletes the row and accepts that deletion at once, leaving the row detached.
		''' Unlike calling Delete on the row, this leaves no pending deletion in the table for a
		''' later data adapter update to send to the database. The row passed in has to belong to
		''' this table.
		''' </summary>
		Public Sub RemoveACCOUNTRow(ByVal row As clsDrACCOUNT)
			Me.Rows.Remove(row)
		End Sub
#End Region

	End Class

#Region " Table-Specific Row "
	Partial Friend Class clsDrACCOUNT
		Inherits DataRow

#Region " Private Member Declarations "
		''' <summary>
		''' Owning table, cached as its typed class so that every property can reach the column
		''' objects without casting Me.Table on each access.
		''' </summary>
		Private m_dtACCOUNT As clsDtACCOUNT
#End Region

		Friend Sub New(ByVal rb As DataRowBuilder)
			MyBase.New(rb)
			' Me.Table has already been set by the base constructor from the builder, and the cast
			' succeeds because the builder comes from NewRowFromBuilder, which runs only on a
			' clsDtACCOUNT.
			m_dtACCOUNT = CType(Me.Table, clsDtACCOUNT)
		End Sub

#Region " Typed Column Values "
		Public Property RECNUM() As Integer
			Get
				' Reads the current version of the cell. On a new row whose RECNUM has not been
				' set, the cell is DBNull, so CType to Integer throws InvalidCastException; on a
				' deleted row the read throws because no current version exists.
				Return CType(Me(m_dtACCOUNT.RECNUMColumn), Integer)
			End Get
			Set(ByVal Value As Integer)
				' Writes through the DataRow indexer. On a row already in the table, this raises
				' ACCOUNTRowChanging and then ACCOUNTRowChanged through the overrides above;
				' inside BeginEdit, those row events wait for EndEdit.
				Me(m_dtACCOUNT.RECNUMColumn) = Value
			End Set
		End Property
		Public Property COMPANY_ID() As Integer
			Get
				' Follows the same pattern as RECNUM: COMPANY_ID is non-nullable, so reading it
				' before it is assigned on a new row throws, for the same DBNull reason.
				Return CType(Me(m_dtACCOUNT.COMPANY_IDColumn), Integer)
			End Get
			Set(ByVal Value As Integer)
				' Must be set before the row is passed to Rows.Add, because the column refuses
				' DBNull and has no default value to fall back on.
				Me(m_dtACCOUNT.COMPANY_IDColumn) = Value
			End Set
		End Property
#End Region
       End Class
#End Region

   End Class
