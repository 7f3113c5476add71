' Defines, in one part of a partial class, the column schema of a typed ADO.NET table whose rows
' come back as clsDrTRANSH. The nested table class's InitClass creates 127 DataColumn objects,
' keeps each in its own m_dc field and appends it to the table's Columns collection. Because every
' column is appended in statement order, that order fixes each column's ordinal, from RECNUM at 0
' to SYNC_NEW_REC at 126. Only DESC, SYNC_TOKEN and SYNC_NEW_REC accept DBNull; the other 124
' reject it. The m_dc fields stay Nothing until InitClass has run, so any member that reads them
' depends on that call having happened first.
Partial Friend NotInheritable Class clsDbTRANSH

    Partial Friend Class clsDtTRANSH
        Inherits Global.System.Data.TypedTableBase(Of clsDrTRANSH)

        ''' <summary>
        ''' Builds the whole schema in one pass, using the same three steps for each of the 127
        ''' columns. First it creates the column with the four-argument constructor: the name, the
        ''' CLR type, Nothing as the expression so the value is stored rather than computed, and
        ''' MappingType.Element so DataSet XML output writes the value as a child element of the row
        ''' rather than as an attribute. Then it sets AllowDBNull, and last it appends the column.
        ''' Calling InitClass a second time on the same table fails at the first Columns.Add,
        ''' because a column named RECNUM already exists and the collection throws
        ''' DuplicateNameException.
        ''' </summary>
        Private Sub InitClass()

            ' RECNUM and ID take ordinals 0 and 1. Both are Int32 and both reject DBNull.
            ' InitClass gives no column a DefaultValue, so a row made with NewRow starts with
            ' DBNull in all 127 columns. Each of the 124 non-null columns must therefore be
            ' assigned before Rows.Add, or the add throws NoNullAllowedException while constraints
            ' are enforced. Inserting a new column here or anywhere above the end shifts every
            ' later ordinal by one, which breaks any code that reads rows by index.
            Me.m_dcRECNUM = New DataColumn("RECNUM", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcRECNUM.AllowDBNull = False
            Columns.Add(Me.m_dcRECNUM)
            ' The eight Int32 columns from ACCOUNT_ID to VEHICLES_ID sit at ordinals 2 to 9, and
            ' none accepts DBNull. Because the type is Int32, a row cannot hold "no link" as null
            ' in these columns. Some plain integer has to be stored instead, and any code that
            ' joins on these columns must agree on which value that is.
            Me.m_dcID = New DataColumn("ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcID.AllowDBNull = False
            Columns.Add(Me.m_dcID)
            Me.m_dcACCOUNT_ID = New DataColumn("ACCOUNT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcACCOUNT_ID.AllowDBNull = False
            Columns.Add(Me.m_dcACCOUNT_ID)
            Me.m_dcSALESMAN_ID = New DataColumn("SALESMAN_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSALESMAN_ID.AllowDBNull = False
            Columns.Add(Me.m_dcSALESMAN_ID)
            Me.m_dcCOMPANY_ID = New DataColumn("COMPANY_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcCOMPANY_ID.AllowDBNull = False
            Columns.Add(Me.m_dcCOMPANY_ID)
            Me.m_dcBRANCH_ID = New DataColumn("BRANCH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBRANCH_ID.AllowDBNull = False
            Columns.Add(Me.m_dcBRANCH_ID)
            Me.m_dcBANK_ID = New DataColumn("BANK_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBANK_ID.AllowDBNull = False
            Columns.Add(Me.m_dcBANK_ID)
            Me.m_dcPAYEE_ID = New DataColumn("PAYEE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYEE_ID.AllowDBNull = False
            Columns.Add(Me.m_dcPAYEE_ID)
            Me.m_dcMESSAGES_ID = New DataColumn("MESSAGES_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcMESSAGES_ID.AllowDBNull = False
            Columns.Add(Me.m_dcMESSAGES_ID)
            Me.m_dcVEHICLES_ID = New DataColumn("VEHICLES_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHICLES_ID.AllowDBNull = False
            Columns.Add(Me.m_dcVEHICLES_ID)
            ' REF1 and REF2 sit at ordinals 10 and 11. They are the first String columns, and they
            ' reject DBNull. A non-null String column still accepts the empty string, so an absent
            ' reference has to be written as an empty string rather than as DBNull.Value.
            Me.m_dcREF1 = New DataColumn("REF1", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcREF1.AllowDBNull = False
            Columns.Add(Me.m_dcREF1)
            Me.m_dcREF2 = New DataColumn("REF2", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcREF2.AllowDBNull = False
            Columns.Add(Me.m_dcREF2)
            ' LINE_COUNT at ordinal 12 is the first Int16 column, so its values must lie between
            ' -32768 and 32767. A value such as 40000 fits an Int32 but is rejected when the row
            ' converts it to the column type.
            Me.m_dcLINE_COUNT = New DataColumn("LINE_COUNT", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcLINE_COUNT.AllowDBNull = False
            Columns.Add(Me.m_dcLINE_COUNT)
            ' INVOICE_TYPE is stored as String, but INVOICE_STATUS and HOURS_STATUS right after it
            ' are Int16. Code that compares these columns has to use the type each one was
            ' declared with.
            Me.m_dcINVOICE_TYPE = New DataColumn("INVOICE_TYPE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcINVOICE_TYPE.AllowDBNull = False
            Columns.Add(Me.m_dcINVOICE_TYPE)
            Me.m_dcINVOICE_STATUS = New DataColumn("INVOICE_STATUS", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcINVOICE_STATUS.AllowDBNull = False
            Columns.Add(Me.m_dcINVOICE_STATUS)
            Me.m_dcHOURS_STATUS = New DataColumn("HOURS_STATUS", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcHOURS_STATUS.AllowDBNull = False
            Columns.Add(Me.m_dcHOURS_STATUS)
            ' ENT_DATE, POST_DATE and REF_DATE at ordinals 16 to 18 are DateTime and reject
            ' DBNull. Every row must therefore carry an actual DateTime in all three, even when
            ' one of them has no meaningful value for that row.
            Me.m_dcENT_DATE = New DataColumn("ENT_DATE", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcENT_DATE.AllowDBNull = False
            Columns.Add(Me.m_dcENT_DATE)
            Me.m_dcPOST_DATE = New DataColumn("POST_DATE", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcPOST_DATE.AllowDBNull = False
            Columns.Add(Me.m_dcPOST_DATE)
            Me.m_dcREF_DATE = New DataColumn("REF_DATE", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcREF_DATE.AllowDBNull = False
            Columns.Add(Me.m_dcREF_DATE)
            ' YEAR and PERIOD at ordinals 19 and 20 are Int16, so a four-digit year fits easily
            ' within the 32767 limit. Both reject DBNull.
            Me.m_dcYEAR = New DataColumn("YEAR", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcYEAR.AllowDBNull = False
            Columns.Add(Me.m_dcYEAR)
            Me.m_dcPERIOD = New DataColumn("PERIOD", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcPERIOD.AllowDBNull = False
            Columns.Add(Me.m_dcPERIOD)
            ' DESC at ordinal 21 is the first of only three columns that accept DBNull. Readers
            ' must therefore test for DBNull before converting its value, because CStr on
            ' DBNull.Value throws InvalidCastException. DESC2, declared right after it, rejects
            ' DBNull, so the two description columns follow different null rules.
            Me.m_dcDESC = New DataColumn("DESC", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDESC.AllowDBNull = True
            Columns.Add(Me.m_dcDESC)
            Me.m_dcDESC2 = New DataColumn("DESC2", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDESC2.AllowDBNull = False
            Columns.Add(Me.m_dcDESC2)
            ' From AMOUNT at ordinal 23, the monetary columns use Decimal. Decimal holds base-ten
            ' fractions exactly, so 0.1 plus 0.2 gives exactly 0.3, whereas a Double gives a near
            ' value. All of these money columns reject DBNull, so an amount that does not apply
            ' has to be stored as a number.
            Me.m_dcAMOUNT = New DataColumn("AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcAMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcAMOUNT)
            Me.m_dcBALANCE = New DataColumn("BALANCE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcBALANCE.AllowDBNull = False
            Columns.Add(Me.m_dcBALANCE)
            Me.m_dcCR_INV_BALANCE = New DataColumn("CR_INV_BALANCE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcCR_INV_BALANCE.AllowDBNull = False
            Columns.Add(Me.m_dcCR_INV_BALANCE)
            Me.m_dcINTERNAL_AMOUNT = New DataColumn("INTERNAL_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcINTERNAL_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcINTERNAL_AMOUNT)
            Me.m_dcWARRANTY_AMOUNT = New DataColumn("WARRANTY_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcWARRANTY_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcWARRANTY_AMOUNT)
            Me.m_dcCOST = New DataColumn("COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcCOST.AllowDBNull = False
            Columns.Add(Me.m_dcCOST)
            Me.m_dcINTERNAL_COST = New DataColumn("INTERNAL_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcINTERNAL_COST.AllowDBNull = False
            Columns.Add(Me.m_dcINTERNAL_COST)
            Me.m_dcWARRANTY_COST = New DataColumn("WARRANTY_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcWARRANTY_COST.AllowDBNull = False
            Columns.Add(Me.m_dcWARRANTY_COST)
            Me.m_dcTAX_COST = New DataColumn("TAX_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcTAX_COST.AllowDBNull = False
            Columns.Add(Me.m_dcTAX_COST)
            ' SUBTOTAL, FREIGHT, SALES_TAX and ROUNDING are four separate Decimal columns at
            ' ordinals 31 to 34. No expression links them, since every column here passes Nothing
            ' as its expression. Any relation between these values therefore has to be kept by the
            ' code that writes the rows, not by the table.
            Me.m_dcSUBTOTAL = New DataColumn("SUBTOTAL", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSUBTOTAL.AllowDBNull = False
            Columns.Add(Me.m_dcSUBTOTAL)
            Me.m_dcFREIGHT = New DataColumn("FREIGHT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcFREIGHT.AllowDBNull = False
            Columns.Add(Me.m_dcFREIGHT)
            Me.m_dcSALES_TAX = New DataColumn("SALES_TAX", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSALES_TAX.AllowDBNull = False
            Columns.Add(Me.m_dcSALES_TAX)
            Me.m_dcROUNDING = New DataColumn("ROUNDING", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcROUNDING.AllowDBNull = False
            Columns.Add(Me.m_dcROUNDING)
            Me.m_dcTAX_DIFFERENCE = New DataColumn("TAX_DIFFERENCE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcTAX_DIFFERENCE.AllowDBNull = False
            Columns.Add(Me.m_dcTAX_DIFFERENCE)
            Me.m_dcCOST_DIFFERENCE = New DataColumn("COST_DIFFERENCE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcCOST_DIFFERENCE.AllowDBNull = False
            Columns.Add(Me.m_dcCOST_DIFFERENCE)
            Me.m_dcSETT_DISCOUNT = New DataColumn("SETT_DISCOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSETT_DISCOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcSETT_DISCOUNT)
            Me.m_dcLAYBY_AMOUNT = New DataColumn("LAYBY_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcLAYBY_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcLAYBY_AMOUNT)
            ' Matching pairs follow from ordinal 40 to 49: PARTS, SERVICE, JOB, CONSUM and SUBLET,
            ' each with an AMOUNT column and then a COST column. Keeping each pair adjacent means
            ' their ordinals differ by one. For example, PARTS_AMOUNT is at 40 and PARTS_COST is
            ' at 41.
            Me.m_dcPARTS_AMOUNT = New DataColumn("PARTS_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcPARTS_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcPARTS_AMOUNT)
            Me.m_dcPARTS_COST = New DataColumn("PARTS_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcPARTS_COST.AllowDBNull = False
            Columns.Add(Me.m_dcPARTS_COST)
            Me.m_dcSERVICE_AMOUNT = New DataColumn("SERVICE_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSERVICE_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcSERVICE_AMOUNT)
            Me.m_dcSERVICE_COST = New DataColumn("SERVICE_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSERVICE_COST.AllowDBNull = False
            Columns.Add(Me.m_dcSERVICE_COST)
            Me.m_dcJOB_AMOUNT = New DataColumn("JOB_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcJOB_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcJOB_AMOUNT)
            Me.m_dcJOB_COST = New DataColumn("JOB_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcJOB_COST.AllowDBNull = False
            Columns.Add(Me.m_dcJOB_COST)
            Me.m_dcCONSUM_AMOUNT = New DataColumn("CONSUM_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcCONSUM_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcCONSUM_AMOUNT)
            Me.m_dcCONSUM_COST = New DataColumn("CONSUM_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcCONSUM_COST.AllowDBNull = False
            Columns.Add(Me.m_dcCONSUM_COST)
            Me.m_dcSUBLET_AMOUNT = New DataColumn("SUBLET_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSUBLET_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcSUBLET_AMOUNT)
            Me.m_dcSUBLET_COST = New DataColumn("SUBLET_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSUBLET_COST.AllowDBNull = False
            Columns.Add(Me.m_dcSUBLET_COST)
            ' SOURCE, TYPE and OUTSTANDING at ordinals 50 to 52 are non-null strings, so an unset
            ' flag has to be written as an empty string rather than as DBNull.
            Me.m_dcSOURCE = New DataColumn("SOURCE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcSOURCE.AllowDBNull = False
            Columns.Add(Me.m_dcSOURCE)
            Me.m_dcTYPE = New DataColumn("TYPE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcTYPE.AllowDBNull = False
            Columns.Add(Me.m_dcTYPE)
            Me.m_dcOUTSTANDING = New DataColumn("OUTSTANDING", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcOUTSTANDING.AllowDBNull = False
            Columns.Add(Me.m_dcOUTSTANDING)
            Me.m_dcTAX_NUMBER = New DataColumn("TAX_NUMBER", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcTAX_NUMBER.AllowDBNull = False
            Columns.Add(Me.m_dcTAX_NUMBER)
            Me.m_dcORDER_NUMBER = New DataColumn("ORDER_NUMBER", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcORDER_NUMBER.AllowDBNull = False
            Columns.Add(Me.m_dcORDER_NUMBER)
            ' HOURS_WORKED at ordinal 55 is Decimal, so it can hold fractional hours. VEH_HOURS
            ' further down is Int32 and holds whole numbers only.
            Me.m_dcHOURS_WORKED = New DataColumn("HOURS_WORKED", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcHOURS_WORKED.AllowDBNull = False
            Columns.Add(Me.m_dcHOURS_WORKED)
            Me.m_dcDESPATCH_BY = New DataColumn("DESPATCH_BY", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDESPATCH_BY.AllowDBNull = False
            Columns.Add(Me.m_dcDESPATCH_BY)
            ' The delivery address block runs from DEL_NAME to DEL_POSTCODE at ordinals 57 to 62.
            ' All six are non-null strings, and DEL_POSTCODE is text rather than a number.
            ' DEL_COUNTRY belongs to the same block by name but is appended much later, at ordinal
            ' 122, so the address fields are not contiguous by ordinal.
            Me.m_dcDEL_NAME = New DataColumn("DEL_NAME", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEL_NAME.AllowDBNull = False
            Columns.Add(Me.m_dcDEL_NAME)
            Me.m_dcDEL_ADDRESS1 = New DataColumn("DEL_ADDRESS1", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEL_ADDRESS1.AllowDBNull = False
            Columns.Add(Me.m_dcDEL_ADDRESS1)
            Me.m_dcDEL_ADDRESS2 = New DataColumn("DEL_ADDRESS2", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEL_ADDRESS2.AllowDBNull = False
            Columns.Add(Me.m_dcDEL_ADDRESS2)
            Me.m_dcDEL_SUBURB = New DataColumn("DEL_SUBURB", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEL_SUBURB.AllowDBNull = False
            Columns.Add(Me.m_dcDEL_SUBURB)
            Me.m_dcDEL_STATE = New DataColumn("DEL_STATE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEL_STATE.AllowDBNull = False
            Columns.Add(Me.m_dcDEL_STATE)
            Me.m_dcDEL_POSTCODE = New DataColumn("DEL_POSTCODE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEL_POSTCODE.AllowDBNull = False
            Columns.Add(Me.m_dcDEL_POSTCODE)
            ' FOLLOW_UP_DATE at ordinal 63 is DateTime and rejects DBNull, so a row with no
            ' follow-up still needs some date stored here.
            Me.m_dcFOLLOW_UP_DATE = New DataColumn("FOLLOW_UP_DATE", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcFOLLOW_UP_DATE.AllowDBNull = False
            Columns.Add(Me.m_dcFOLLOW_UP_DATE)
            Me.m_dcSPEEDO = New DataColumn("SPEEDO", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcSPEEDO.AllowDBNull = False
            Columns.Add(Me.m_dcSPEEDO)
            Me.m_dcPHONE = New DataColumn("PHONE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPHONE.AllowDBNull = False
            Columns.Add(Me.m_dcPHONE)
            Me.m_dcNOTES = New DataColumn("NOTES", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNOTES.AllowDBNull = False
            Columns.Add(Me.m_dcNOTES)
            Me.m_dcFOLLOW_UP_NOTES = New DataColumn("FOLLOW_UP_NOTES", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcFOLLOW_UP_NOTES.AllowDBNull = False
            Columns.Add(Me.m_dcFOLLOW_UP_NOTES)
            Me.m_dcRO_NOTES = New DataColumn("RO_NOTES", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcRO_NOTES.AllowDBNull = False
            Columns.Add(Me.m_dcRO_NOTES)
            ' PAYTYPES_ID at ordinal 69 is followed by the EFT group. EFT is a String, EFT_STATUS
            ' and EFT_ALLOCATION are Int16, and the name, account and BSB columns are Strings.
            ' Storing EFT_BANK_BSB and EFT_ACCOUNT as text keeps any leading zeros that a numeric
            ' type would drop.
            Me.m_dcPAYTYPES_ID = New DataColumn("PAYTYPES_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPAYTYPES_ID.AllowDBNull = False
            Columns.Add(Me.m_dcPAYTYPES_ID)
            Me.m_dcEFT = New DataColumn("EFT", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcEFT.AllowDBNull = False
            Columns.Add(Me.m_dcEFT)
            Me.m_dcEFT_STATUS = New DataColumn("EFT_STATUS", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcEFT_STATUS.AllowDBNull = False
            Columns.Add(Me.m_dcEFT_STATUS)
            Me.m_dcEFT_ALLOCATION = New DataColumn("EFT_ALLOCATION", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcEFT_ALLOCATION.AllowDBNull = False
            Columns.Add(Me.m_dcEFT_ALLOCATION)
            Me.m_dcEFT_CHEQUE_NAME = New DataColumn("EFT_CHEQUE_NAME", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcEFT_CHEQUE_NAME.AllowDBNull = False
            Columns.Add(Me.m_dcEFT_CHEQUE_NAME)
            Me.m_dcEFT_ACCOUNT = New DataColumn("EFT_ACCOUNT", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcEFT_ACCOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcEFT_ACCOUNT)
            Me.m_dcEFT_BANK_BSB = New DataColumn("EFT_BANK_BSB", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcEFT_BANK_BSB.AllowDBNull = False
            Columns.Add(Me.m_dcEFT_BANK_BSB)
            Me.m_dcDEPOSIT_AMOUNT = New DataColumn("DEPOSIT_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEPOSIT_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcDEPOSIT_AMOUNT)
            ' PRINT_LABELS, VEHICLE_DEBTOR, PRINT_DISCOUNT and VEHICLE_SWAP are stored as String
            ' rather than Boolean. Whatever values stand for yes and no are therefore not checked
            ' by the column type, and an empty string is allowed.
            Me.m_dcPRINT_LABELS = New DataColumn("PRINT_LABELS", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRINT_LABELS.AllowDBNull = False
            Columns.Add(Me.m_dcPRINT_LABELS)
            Me.m_dcFLOORPLAN_AMT = New DataColumn("FLOORPLAN_AMT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcFLOORPLAN_AMT.AllowDBNull = False
            Columns.Add(Me.m_dcFLOORPLAN_AMT)
            Me.m_dcVEHICLE_DEBTOR = New DataColumn("VEHICLE_DEBTOR", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHICLE_DEBTOR.AllowDBNull = False
            Columns.Add(Me.m_dcVEHICLE_DEBTOR)
            Me.m_dcPRINT_DISCOUNT = New DataColumn("PRINT_DISCOUNT", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRINT_DISCOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcPRINT_DISCOUNT)
            Me.m_dcDISCOUNT_DESC = New DataColumn("DISCOUNT_DESC", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDISCOUNT_DESC.AllowDBNull = False
            Columns.Add(Me.m_dcDISCOUNT_DESC)
            Me.m_dcVEHICLE_SWAP = New DataColumn("VEHICLE_SWAP", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHICLE_SWAP.AllowDBNull = False
            Columns.Add(Me.m_dcVEHICLE_SWAP)
            Me.m_dcVEHICLE_AMOUNT = New DataColumn("VEHICLE_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHICLE_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcVEHICLE_AMOUNT)
            ' USER_CODE at ordinal 84 is Int16, which is narrower than the Int32 used for the ID
            ' columns, so its values must stay within the Int16 range.
            Me.m_dcUSER_CODE = New DataColumn("USER_CODE", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcUSER_CODE.AllowDBNull = False
            Columns.Add(Me.m_dcUSER_CODE)
            Me.m_dcGST_FREE_AMT = New DataColumn("GST_FREE_AMT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcGST_FREE_AMT.AllowDBNull = False
            Columns.Add(Me.m_dcGST_FREE_AMT)
            Me.m_dcFUEL_AMOUNT = New DataColumn("FUEL_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcFUEL_AMOUNT.AllowDBNull = False
            Columns.Add(Me.m_dcFUEL_AMOUNT)
            Me.m_dcFUEL_COST = New DataColumn("FUEL_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcFUEL_COST.AllowDBNull = False
            Columns.Add(Me.m_dcFUEL_COST)
            ' LITRES_SOLD at ordinal 88 is Decimal, so fractional quantities are kept exactly, in
            ' the same way as the money columns.
            Me.m_dcLITRES_SOLD = New DataColumn("LITRES_SOLD", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcLITRES_SOLD.AllowDBNull = False
            Columns.Add(Me.m_dcLITRES_SOLD)
            Me.m_dcIMPORT_ID = New DataColumn("IMPORT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcIMPORT_ID.AllowDBNull = False
            Columns.Add(Me.m_dcIMPORT_ID)
            Me.m_dcDECLARATION = New DataColumn("DECLARATION", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDECLARATION.AllowDBNull = False
            Columns.Add(Me.m_dcDECLARATION)
            ' The string columns from HOLDEN_STATUS to PRIMARY_CODE at ordinals 91 to 95 all
            ' reject DBNull, so any empty code among them has to be stored as an empty string.
            Me.m_dcHOLDEN_STATUS = New DataColumn("HOLDEN_STATUS", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcHOLDEN_STATUS.AllowDBNull = False
            Columns.Add(Me.m_dcHOLDEN_STATUS)
            Me.m_dcCLAIM_TYPE = New DataColumn("CLAIM_TYPE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCLAIM_TYPE.AllowDBNull = False
            Columns.Add(Me.m_dcCLAIM_TYPE)
            Me.m_dcFAILURE_CODE = New DataColumn("FAILURE_CODE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcFAILURE_CODE.AllowDBNull = False
            Columns.Add(Me.m_dcFAILURE_CODE)
            Me.m_dcCAUSE_PART = New DataColumn("CAUSE_PART", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCAUSE_PART.AllowDBNull = False
            Columns.Add(Me.m_dcCAUSE_PART)
            Me.m_dcPRIMARY_CODE = New DataColumn("PRIMARY_CODE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRIMARY_CODE.AllowDBNull = False
            Columns.Add(Me.m_dcPRIMARY_CODE)
            ' DELADD_REC, OWNER_ID and VEHACCOUNT_ID are Int32 and CREDIT_PERIOD is Int16. All
            ' four reject DBNull, so each new row needs a value in every one of them.
            Me.m_dcDELADD_REC = New DataColumn("DELADD_REC", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcDELADD_REC.AllowDBNull = False
            Columns.Add(Me.m_dcDELADD_REC)
            Me.m_dcCREDIT_PERIOD = New DataColumn("CREDIT_PERIOD", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcCREDIT_PERIOD.AllowDBNull = False
            Columns.Add(Me.m_dcCREDIT_PERIOD)
            Me.m_dcOWNER_ID = New DataColumn("OWNER_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcOWNER_ID.AllowDBNull = False
            Columns.Add(Me.m_dcOWNER_ID)
            Me.m_dcVEHACCOUNT_ID = New DataColumn("VEHACCOUNT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHACCOUNT_ID.AllowDBNull = False
            Columns.Add(Me.m_dcVEHACCOUNT_ID)
            Me.m_dcJOB_STATUS = New DataColumn("JOB_STATUS", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcJOB_STATUS.AllowDBNull = False
            Columns.Add(Me.m_dcJOB_STATUS)
            Me.m_dcPICKER = New DataColumn("PICKER", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPICKER.AllowDBNull = False
            Columns.Add(Me.m_dcPICKER)
            ' PICK_TIME at ordinal 102 is Decimal, and so are DROP_OFF_TIME and PICK_UP_TIME at
            ' ordinals 107 and 108, so these time values are held as numbers rather than as
            ' DateTime. PICK_UP_DATE at ordinal 112, by contrast, is DateTime.
            Me.m_dcPICK_TIME = New DataColumn("PICK_TIME", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcPICK_TIME.AllowDBNull = False
            Columns.Add(Me.m_dcPICK_TIME)
            ' GLDEBTOR_ID and RECON_PRODDTL_ID are Int32, while RECON_STATUS and PRINTED are
            ' non-null strings. As a result, each row written to this table needs values in all
            ' four columns.
            Me.m_dcGLDEBTOR_ID = New DataColumn("GLDEBTOR_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcGLDEBTOR_ID.AllowDBNull = False
            Columns.Add(Me.m_dcGLDEBTOR_ID)
            Me.m_dcRECON_STATUS = New DataColumn("RECON_STATUS", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcRECON_STATUS.AllowDBNull = False
            Columns.Add(Me.m_dcRECON_STATUS)
            Me.m_dcRECON_PRODDTL_ID = New DataColumn("RECON_PRODDTL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcRECON_PRODDTL_ID.AllowDBNull = False
            Columns.Add(Me.m_dcRECON_PRODDTL_ID)
            Me.m_dcPRINTED = New DataColumn("PRINTED", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRINTED.AllowDBNull = False
            Columns.Add(Me.m_dcPRINTED)
            Me.m_dcDROP_OFF_TIME = New DataColumn("DROP_OFF_TIME", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcDROP_OFF_TIME.AllowDBNull = False
            Columns.Add(Me.m_dcDROP_OFF_TIME)
            Me.m_dcPICK_UP_TIME = New DataColumn("PICK_UP_TIME", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcPICK_UP_TIME.AllowDBNull = False
            Columns.Add(Me.m_dcPICK_UP_TIME)
            ' POSITION at ordinal 109 is Int32, and BPAY_REFERENCE and EFT_REFERENCE are non-null
            ' strings. An empty string is therefore the only way to store a missing reference in
            ' either column.
            Me.m_dcPOSITION = New DataColumn("POSITION", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPOSITION.AllowDBNull = False
            Columns.Add(Me.m_dcPOSITION)
            Me.m_dcBPAY_REFERENCE = New DataColumn("BPAY_REFERENCE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcBPAY_REFERENCE.AllowDBNull = False
            Columns.Add(Me.m_dcBPAY_REFERENCE)
            Me.m_dcEFT_REFERENCE = New DataColumn("EFT_REFERENCE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcEFT_REFERENCE.AllowDBNull = False
            Columns.Add(Me.m_dcEFT_REFERENCE)
            Me.m_dcPICK_UP_DATE = New DataColumn("PICK_UP_DATE", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcPICK_UP_DATE.AllowDBNull = False
            Columns.Add(Me.m_dcPICK_UP_DATE)
            ' Van_ID at ordinal 113 is spelled in mixed case, unlike its neighbours. The name is
            ' stored exactly as written, and anything that matches this column by name has to use
            ' that spelling.
            Me.m_dcVan_ID = New DataColumn("Van_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVan_ID.AllowDBNull = False
            Columns.Add(Me.m_dcVan_ID)
            ' The loyalty columns at ordinals 114 to 116 split into two types. Accrued and
            ' redeemed points are whole-number Int32 values, while LOY_REDEEMED_MNY is Decimal,
            ' like the other money columns.
            Me.m_dcLOY_ACCRUED_PTS = New DataColumn("LOY_ACCRUED_PTS", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLOY_ACCRUED_PTS.AllowDBNull = False
            Columns.Add(Me.m_dcLOY_ACCRUED_PTS)
            Me.m_dcLOY_REDEEMED_PTS = New DataColumn("LOY_REDEEMED_PTS", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLOY_REDEEMED_PTS.AllowDBNull = False
            Columns.Add(Me.m_dcLOY_REDEEMED_PTS)
            Me.m_dcLOY_REDEEMED_MNY = New DataColumn("LOY_REDEEMED_MNY", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcLOY_REDEEMED_MNY.AllowDBNull = False
            Columns.Add(Me.m_dcLOY_REDEEMED_MNY)
            Me.m_dcEXT_SOURCE_ID = New DataColumn("EXT_SOURCE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcEXT_SOURCE_ID.AllowDBNull = False
            Columns.Add(Me.m_dcEXT_SOURCE_ID)
            ' DISCOUNT_AMT at ordinal 117 is a Decimal appended after EXT_SOURCE_ID. It does not
            ' sit with the earlier PRINT_DISCOUNT and DISCOUNT_DESC columns, so discount data is
            ' spread across several ordinals.
            Me.m_dcDISCOUNT_AMT = New DataColumn("DISCOUNT_AMT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcDISCOUNT_AMT.AllowDBNull = False
            Columns.Add(Me.m_dcDISCOUNT_AMT)
            Me.m_dcEXT_SOURCE_TYPE = New DataColumn("EXT_SOURCE_TYPE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcEXT_SOURCE_TYPE.AllowDBNull = False
            Columns.Add(Me.m_dcEXT_SOURCE_TYPE)
            Me.m_dcVEH_HOURS = New DataColumn("VEH_HOURS", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEH_HOURS.AllowDBNull = False
            Columns.Add(Me.m_dcVEH_HOURS)
            ' CREATED_TS at ordinal 121 is DateTime and rejects DBNull, so every added row needs a
            ' creation time assigned before Rows.Add.
            Me.m_dcCREATED_TS = New DataColumn("CREATED_TS", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcCREATED_TS.AllowDBNull = False
            Columns.Add(Me.m_dcCREATED_TS)
            Me.m_dcDEL_COUNTRY = New DataColumn("DEL_COUNTRY", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEL_COUNTRY.AllowDBNull = False
            Columns.Add(Me.m_dcDEL_COUNTRY)
            Me.m_dcAUTH_NUM = New DataColumn("AUTH_NUM", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcAUTH_NUM.AllowDBNull = False
            Columns.Add(Me.m_dcAUTH_NUM)
            ' SERVER_ID at ordinal 124 is the last column that rejects DBNull.
            Me.m_dcSERVER_ID = New DataColumn("SERVER_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSERVER_ID.AllowDBNull = False
            Columns.Add(Me.m_dcSERVER_ID)
            ' SYNC_TOKEN and SYNC_NEW_REC at ordinals 125 and 126 close the schema, and they are
            ' the only Int32 columns that accept DBNull. A row can therefore be added without
            ' them, and readers must check for DBNull before converting either value. For example,
            ' CInt on DBNull.Value throws InvalidCastException.
            Me.m_dcSYNC_TOKEN = New DataColumn("SYNC_TOKEN", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSYNC_TOKEN.AllowDBNull = True
            Columns.Add(Me.m_dcSYNC_TOKEN)
            Me.m_dcSYNC_NEW_REC = New DataColumn("SYNC_NEW_REC", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSYNC_NEW_REC.AllowDBNull = True
            Columns.Add(Me.m_dcSYNC_NEW_REC)

        End Sub

    End Class

End Class
