' Binds the cached column fields of a typed DataTable of clsDrTRANSH rows to the columns already
' held in its base Columns collection. InitVars looks up each column by its name string and stores
' the DataColumn it finds in a matching m_dc field. Later code can then reach each column through
' a field instead of a repeated name lookup. The method reads the collection as it stands when
' called, so it has to run after the columns exist, and again whenever the column set is rebuilt.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinExplorerBar

Partial Friend NotInheritable Class clsDbTRANSH


    Partial Friend Class clsDtTRANSH
        Inherits System.Data.TypedTableBase(Of clsDrTRANSH)

        ''' <summary>
        ''' Only reads MyBase.Columns and assigns fields; it creates, adds and checks no column. The
        ''' string indexer of a DataColumnCollection returns Nothing when no column has that name,
        ''' so a missing or renamed column leaves its field as Nothing. No error is raised here; the
        ''' failure shows up only where that field is later used. A second call is harmless, because
        ''' each call simply overwrites every field with what the collection holds at that moment.
        ''' </summary>
        Friend Sub InitVars()

            ' Each assignment stands alone. Lines can be reordered, added or removed without
            ' changing the result of any other line.
            Me.m_dcRECNUM = MyBase.Columns("RECNUM")
            Me.m_dcID = MyBase.Columns("ID")

            ' Each string must equal the ColumnName under which the column was added to this
            ' table. For example, if the schema names the column ACCOUNT_ID and the string here
            ' differs, m_dcACCOUNT_ID is set to Nothing rather than to the column.
            Me.m_dcACCOUNT_ID = MyBase.Columns("ACCOUNT_ID")
            Me.m_dcSALESMAN_ID = MyBase.Columns("SALESMAN_ID")
            Me.m_dcCOMPANY_ID = MyBase.Columns("COMPANY_ID")
            Me.m_dcBRANCH_ID = MyBase.Columns("BRANCH_ID")
            Me.m_dcBANK_ID = MyBase.Columns("BANK_ID")
            Me.m_dcPAYEE_ID = MyBase.Columns("PAYEE_ID")
            Me.m_dcMESSAGES_ID = MyBase.Columns("MESSAGES_ID")
            Me.m_dcVEHICLES_ID = MyBase.Columns("VEHICLES_ID")
            Me.m_dcREF1 = MyBase.Columns("REF1")
            Me.m_dcREF2 = MyBase.Columns("REF2")
            Me.m_dcLINE_COUNT = MyBase.Columns("LINE_COUNT")
            Me.m_dcINVOICE_TYPE = MyBase.Columns("INVOICE_TYPE")
            Me.m_dcINVOICE_STATUS = MyBase.Columns("INVOICE_STATUS")
            Me.m_dcHOURS_STATUS = MyBase.Columns("HOURS_STATUS")
            Me.m_dcENT_DATE = MyBase.Columns("ENT_DATE")
            Me.m_dcPOST_DATE = MyBase.Columns("POST_DATE")
            Me.m_dcREF_DATE = MyBase.Columns("REF_DATE")
            Me.m_dcYEAR = MyBase.Columns("YEAR")
            Me.m_dcPERIOD = MyBase.Columns("PERIOD")
            Me.m_dcDESC = MyBase.Columns("DESC")
            Me.m_dcDESC2 = MyBase.Columns("DESC2")
            ' The money columns from here on are bound like the rest. This method neither checks
            ' nor sets DataType, AllowDBNull or default values; those come from wherever the
            ' columns were defined.
            Me.m_dcAMOUNT = MyBase.Columns("AMOUNT")
            Me.m_dcBALANCE = MyBase.Columns("BALANCE")
            Me.m_dcCR_INV_BALANCE = MyBase.Columns("CR_INV_BALANCE")
            Me.m_dcINTERNAL_AMOUNT = MyBase.Columns("INTERNAL_AMOUNT")
            Me.m_dcWARRANTY_AMOUNT = MyBase.Columns("WARRANTY_AMOUNT")
            Me.m_dcCOST = MyBase.Columns("COST")
            Me.m_dcINTERNAL_COST = MyBase.Columns("INTERNAL_COST")
            Me.m_dcWARRANTY_COST = MyBase.Columns("WARRANTY_COST")
            Me.m_dcTAX_COST = MyBase.Columns("TAX_COST")
            Me.m_dcSUBTOTAL = MyBase.Columns("SUBTOTAL")
            Me.m_dcFREIGHT = MyBase.Columns("FREIGHT")
            Me.m_dcSALES_TAX = MyBase.Columns("SALES_TAX")
            Me.m_dcROUNDING = MyBase.Columns("ROUNDING")
            Me.m_dcTAX_DIFFERENCE = MyBase.Columns("TAX_DIFFERENCE")
            Me.m_dcCOST_DIFFERENCE = MyBase.Columns("COST_DIFFERENCE")
            Me.m_dcSETT_DISCOUNT = MyBase.Columns("SETT_DISCOUNT")
            Me.m_dcLAYBY_AMOUNT = MyBase.Columns("LAYBY_AMOUNT")
            Me.m_dcPARTS_AMOUNT = MyBase.Columns("PARTS_AMOUNT")
            Me.m_dcPARTS_COST = MyBase.Columns("PARTS_COST")
            Me.m_dcSERVICE_AMOUNT = MyBase.Columns("SERVICE_AMOUNT")
            Me.m_dcSERVICE_COST = MyBase.Columns("SERVICE_COST")
            Me.m_dcJOB_AMOUNT = MyBase.Columns("JOB_AMOUNT")
            Me.m_dcJOB_COST = MyBase.Columns("JOB_COST")
            Me.m_dcCONSUM_AMOUNT = MyBase.Columns("CONSUM_AMOUNT")
            Me.m_dcCONSUM_COST = MyBase.Columns("CONSUM_COST")
            Me.m_dcSUBLET_AMOUNT = MyBase.Columns("SUBLET_AMOUNT")
            Me.m_dcSUBLET_COST = MyBase.Columns("SUBLET_COST")
            ' Each lookup is by name and never by ordinal. Inserting or reordering columns in the
            ' collection therefore leaves these assignments correct, as long as the names are
            ' unchanged.
            Me.m_dcSOURCE = MyBase.Columns("SOURCE")
            Me.m_dcTYPE = MyBase.Columns("TYPE")
            Me.m_dcOUTSTANDING = MyBase.Columns("OUTSTANDING")
            Me.m_dcTAX_NUMBER = MyBase.Columns("TAX_NUMBER")
            Me.m_dcORDER_NUMBER = MyBase.Columns("ORDER_NUMBER")
            Me.m_dcHOURS_WORKED = MyBase.Columns("HOURS_WORKED")
            Me.m_dcDESPATCH_BY = MyBase.Columns("DESPATCH_BY")
            Me.m_dcDEL_NAME = MyBase.Columns("DEL_NAME")
            Me.m_dcDEL_ADDRESS1 = MyBase.Columns("DEL_ADDRESS1")
            Me.m_dcDEL_ADDRESS2 = MyBase.Columns("DEL_ADDRESS2")
            Me.m_dcDEL_SUBURB = MyBase.Columns("DEL_SUBURB")
            Me.m_dcDEL_STATE = MyBase.Columns("DEL_STATE")
            Me.m_dcDEL_POSTCODE = MyBase.Columns("DEL_POSTCODE")
            Me.m_dcFOLLOW_UP_DATE = MyBase.Columns("FOLLOW_UP_DATE")
            Me.m_dcSPEEDO = MyBase.Columns("SPEEDO")
            Me.m_dcPHONE = MyBase.Columns("PHONE")
            Me.m_dcNOTES = MyBase.Columns("NOTES")
            Me.m_dcFOLLOW_UP_NOTES = MyBase.Columns("FOLLOW_UP_NOTES")
            Me.m_dcRO_NOTES = MyBase.Columns("RO_NOTES")
            Me.m_dcPAYTYPES_ID = MyBase.Columns("PAYTYPES_ID")
            ' A new column needs both a field and a line here. A field with no line stays Nothing
            ' even though its column exists in the collection.
            Me.m_dcEFT = MyBase.Columns("EFT")
            Me.m_dcEFT_STATUS = MyBase.Columns("EFT_STATUS")
            Me.m_dcEFT_ALLOCATION = MyBase.Columns("EFT_ALLOCATION")
            Me.m_dcEFT_CHEQUE_NAME = MyBase.Columns("EFT_CHEQUE_NAME")
            Me.m_dcEFT_ACCOUNT = MyBase.Columns("EFT_ACCOUNT")
            Me.m_dcEFT_BANK_BSB = MyBase.Columns("EFT_BANK_BSB")
            Me.m_dcDEPOSIT_AMOUNT = MyBase.Columns("DEPOSIT_AMOUNT")
            Me.m_dcPRINT_LABELS = MyBase.Columns("PRINT_LABELS")
            Me.m_dcFLOORPLAN_AMT = MyBase.Columns("FLOORPLAN_AMT")
            Me.m_dcVEHICLE_DEBTOR = MyBase.Columns("VEHICLE_DEBTOR")
            Me.m_dcPRINT_DISCOUNT = MyBase.Columns("PRINT_DISCOUNT")
            Me.m_dcDISCOUNT_DESC = MyBase.Columns("DISCOUNT_DESC")
            Me.m_dcVEHICLE_SWAP = MyBase.Columns("VEHICLE_SWAP")
            Me.m_dcVEHICLE_AMOUNT = MyBase.Columns("VEHICLE_AMOUNT")
            Me.m_dcUSER_CODE = MyBase.Columns("USER_CODE")
            Me.m_dcGST_FREE_AMT = MyBase.Columns("GST_FREE_AMT")
            Me.m_dcFUEL_AMOUNT = MyBase.Columns("FUEL_AMOUNT")
            Me.m_dcFUEL_COST = MyBase.Columns("FUEL_COST")
            Me.m_dcLITRES_SOLD = MyBase.Columns("LITRES_SOLD")
            Me.m_dcIMPORT_ID = MyBase.Columns("IMPORT_ID")
            Me.m_dcDECLARATION = MyBase.Columns("DECLARATION")
            Me.m_dcHOLDEN_STATUS = MyBase.Columns("HOLDEN_STATUS")
            Me.m_dcCLAIM_TYPE = MyBase.Columns("CLAIM_TYPE")
            Me.m_dcFAILURE_CODE = MyBase.Columns("FAILURE_CODE")
            Me.m_dcCAUSE_PART = MyBase.Columns("CAUSE_PART")
            Me.m_dcPRIMARY_CODE = MyBase.Columns("PRIMARY_CODE")
            Me.m_dcDELADD_REC = MyBase.Columns("DELADD_REC")
            Me.m_dcCREDIT_PERIOD = MyBase.Columns("CREDIT_PERIOD")
            Me.m_dcOWNER_ID = MyBase.Columns("OWNER_ID")
            Me.m_dcVEHACCOUNT_ID = MyBase.Columns("VEHACCOUNT_ID")
            Me.m_dcJOB_STATUS = MyBase.Columns("JOB_STATUS")
            Me.m_dcPICKER = MyBase.Columns("PICKER")
            Me.m_dcPICK_TIME = MyBase.Columns("PICK_TIME")
            Me.m_dcGLDEBTOR_ID = MyBase.Columns("GLDEBTOR_ID")
            Me.m_dcRECON_STATUS = MyBase.Columns("RECON_STATUS")
            Me.m_dcRECON_PRODDTL_ID = MyBase.Columns("RECON_PRODDTL_ID")
            Me.m_dcPRINTED = MyBase.Columns("PRINTED")
            Me.m_dcDROP_OFF_TIME = MyBase.Columns("DROP_OFF_TIME")
            Me.m_dcPICK_UP_TIME = MyBase.Columns("PICK_UP_TIME")
            Me.m_dcPOSITION = MyBase.Columns("POSITION")
            Me.m_dcBPAY_REFERENCE = MyBase.Columns("BPAY_REFERENCE")
            Me.m_dcEFT_REFERENCE = MyBase.Columns("EFT_REFERENCE")
            Me.m_dcPICK_UP_DATE = MyBase.Columns("PICK_UP_DATE")
            Me.m_dcVan_ID = MyBase.Columns("Van_ID")
            ' These fields are bound the same way as the ones above. Nothing in this method treats
            ' any group of columns differently.
            Me.m_dcLOY_ACCRUED_PTS = MyBase.Columns("LOY_ACCRUED_PTS")
            Me.m_dcLOY_REDEEMED_PTS = MyBase.Columns("LOY_REDEEMED_PTS")
            Me.m_dcLOY_REDEEMED_MNY = MyBase.Columns("LOY_REDEEMED_MNY")
            Me.m_dcEXT_SOURCE_ID = MyBase.Columns("EXT_SOURCE_ID")
            Me.m_dcDISCOUNT_AMT = MyBase.Columns("DISCOUNT_AMT")
            Me.m_dcEXT_SOURCE_TYPE = MyBase.Columns("EXT_SOURCE_TYPE")
            Me.m_dcVEH_HOURS = MyBase.Columns("VEH_HOURS")
            Me.m_dcCREATED_TS = MyBase.Columns("CREATED_TS")
            Me.m_dcDEL_COUNTRY = MyBase.Columns("DEL_COUNTRY")
            Me.m_dcAUTH_NUM = MyBase.Columns("AUTH_NUM")
            Me.m_dcSERVER_ID = MyBase.Columns("SERVER_ID")
            ' The strings are fixed literals, so renaming a column in the schema also requires
            ' renaming it here.
            Me.m_dcSYNC_TOKEN = MyBase.Columns("SYNC_TOKEN")
            ' After this last assignment returns, each m_dc field set in this method holds either
            ' the column found under its name or Nothing.
            Me.m_dcSYNC_NEW_REC = MyBase.Columns("SYNC_NEW_REC")
        End Sub

    End Class

End Class
