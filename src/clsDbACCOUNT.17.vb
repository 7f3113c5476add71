' Binds each cached column field of the nested typed table to the DataColumn object that currently
' sits in its Columns collection, looking each one up by its column name. InitVars only copies
' references and keeps no other state. It gives correct results only after the columns exist in
' the collection. If the collection's columns are later replaced, the fields keep pointing at the
' old objects until the method runs again.
Partial Friend NotInheritable Class clsDbACCOUNT

#Region "Public Class clsDtACCOUNT"
    Partial Friend Class clsDtACCOUNT
        Inherits TypedTableBase(Of clsDrACCOUNT)

        ''' <summary>
        ''' Each assignment is a plain lookup by name on the DataColumnCollection. When no column
        ''' has that name, the indexer returns Nothing rather than throwing, so a renamed or absent
        ''' column leaves its field Nothing. The error then shows up only later, where that field is
        ''' dereferenced. The order of the assignments does not matter, because none of them reads
        ''' another field.
        ''' </summary>
        Friend Sub InitVars()
            ' The strings must match the stored column names. The collection tries an exact-case
            ' match first and then falls back to a case-insensitive one, so "OSO_WAU_Rec" further
            ' down still resolves in another casing, unless two columns differ only by case.
            Me.m_dcRECNUM = Me.Columns("RECNUM")
            Me.m_dcCOMPANY_ID = Me.Columns("COMPANY_ID")
            Me.m_dcBRANCH_ID = Me.Columns("BRANCH_ID")
            Me.m_dcID = Me.Columns("ID")
            Me.m_dcACAREA_ID = Me.Columns("ACAREA_ID")
            Me.m_dcACGROUP_ID = Me.Columns("ACGROUP_ID")
            Me.m_dcCODE = Me.Columns("CODE")
            Me.m_dcDESC = Me.Columns("DESC")
            ' Only the column reference is cached here. Whatever DataType the table gives
            ' DATE_CREATED or any other column is left as it is, and nothing here checks it.
            Me.m_dcDATE_CREATED = Me.Columns("DATE_CREATED")
            Me.m_dcOPENING_BALANCE = Me.Columns("OPENING_BALANCE")
            Me.m_dcCURRENT_BALANCE = Me.Columns("CURRENT_BALANCE")
            Me.m_dcCREDIT_RETURN = Me.Columns("CREDIT_RETURN")
            Me.m_dcTYPE = Me.Columns("TYPE")
            Me.m_dcGLCHART_ID = Me.Columns("GLCHART_ID")
            Me.m_dcINTERNAL = Me.Columns("INTERNAL")
            Me.m_dcBILLING_ACCOUNT = Me.Columns("BILLING_ACCOUNT")
            Me.m_dcSTREET_ADDRESS = Me.Columns("STREET_ADDRESS")
            Me.m_dcSTREET_SUBURB = Me.Columns("STREET_SUBURB")
            Me.m_dcSTREET_STATE = Me.Columns("STREET_STATE")
            Me.m_dcSTREET_POSTCODE = Me.Columns("STREET_POSTCODE")
            Me.m_dcPOSTAL_ADDRESS = Me.Columns("POSTAL_ADDRESS")
            Me.m_dcPOSTAL_SUBURB = Me.Columns("POSTAL_SUBURB")
            Me.m_dcPOSTAL_STATE = Me.Columns("POSTAL_STATE")
            Me.m_dcPOSTAL_POSTCODE = Me.Columns("POSTAL_POSTCODE")
            Me.m_dcDEL_ADDRESS = Me.Columns("DEL_ADDRESS")
            Me.m_dcDEL_SUBURB = Me.Columns("DEL_SUBURB")
            Me.m_dcDEL_STATE = Me.Columns("DEL_STATE")
            Me.m_dcDEL_POSTCODE = Me.Columns("DEL_POSTCODE")
            Me.m_dcREFERENCE = Me.Columns("REFERENCE")
            ' The credit limit columns are bound on their own, like every other column. Adding a
            ' column therefore means adding its field and one line here, with the name spelled
            ' exactly as the column's.
            Me.m_dcCREDLIMIT_TYPE = Me.Columns("CREDLIMIT_TYPE")
            Me.m_dcCREDLIMIT_AMT = Me.Columns("CREDLIMIT_AMT")
            Me.m_dcCREDLIMIT_DAYS = Me.Columns("CREDLIMIT_DAYS")
            Me.m_dcCREDLIMIT_STOP = Me.Columns("CREDLIMIT_STOP")
            Me.m_dcTAX_EXEMPT_NUM = Me.Columns("TAX_EXEMPT_NUM")
            Me.m_dcRETAIL_WSALE = Me.Columns("RETAIL_WSALE")
            Me.m_dcSALES_AREA = Me.Columns("SALES_AREA")
            Me.m_dcDELIVERY_AMT = Me.Columns("DELIVERY_AMT")
            Me.m_dcPRICE_CODE = Me.Columns("PRICE_CODE")
            Me.m_dcORDERNUM_REQ = Me.Columns("ORDERNUM_REQ")
            Me.m_dcBF_OR_OI = Me.Columns("BF_OR_OI")
            Me.m_dcCASH_OR_ACCOUNT = Me.Columns("CASH_OR_ACCOUNT")
            Me.m_dcRRP_DISPLAY = Me.Columns("RRP_DISPLAY")
            Me.m_dcACCOUNT_FEE = Me.Columns("ACCOUNT_FEE")
            Me.m_dcLAST_STATEMENT = Me.Columns("LAST_STATEMENT")
            Me.m_dcMATRIX_COUNT = Me.Columns("MATRIX_COUNT")
            Me.m_dcLEAD_TIME = Me.Columns("LEAD_TIME")
            Me.m_dcCHEQUE_NAME = Me.Columns("CHEQUE_NAME")
            Me.m_dcBANK_NAME = Me.Columns("BANK_NAME")
            Me.m_dcBANK_BRANCH = Me.Columns("BANK_BRANCH")
            Me.m_dcBANK_ACCOUNT = Me.Columns("BANK_ACCOUNT")
            Me.m_dcACCOUNT_NUMBER = Me.Columns("ACCOUNT_NUMBER")
            Me.m_dcNUMBER_VEHICLES = Me.Columns("NUMBER_VEHICLES")
            Me.m_dcCOMMENTS = Me.Columns("COMMENTS")
            Me.m_dcEFT = Me.Columns("EFT")
            Me.m_dcPRINTER_NUMBER = Me.Columns("PRINTER_NUMBER")
            Me.m_dcDRIVERS_LICENCE = Me.Columns("DRIVERS_LICENCE")
            Me.m_dcLICENCE_EXPIRY = Me.Columns("LICENCE_EXPIRY")
            Me.m_dcDATE_OF_BIRTH = Me.Columns("DATE_OF_BIRTH")
            Me.m_dcFLOORPLAN_AMT = Me.Columns("FLOORPLAN_AMT")
            Me.m_dcABN = Me.Columns("ABN")
            Me.m_dcNOT_GST_REG = Me.Columns("NOT_GST_REG")
            Me.m_dcDEALER_LICENCE = Me.Columns("DEALER_LICENCE")
            Me.m_dcINACTIVE = Me.Columns("INACTIVE")
            Me.m_dcDISPLAY_NAME = Me.Columns("DISPLAY_NAME")
            Me.m_dcPRICE_INC_GST = Me.Columns("PRICE_INC_GST")
            Me.m_dcORDER_NUM_QTY = Me.Columns("ORDER_NUM_QTY")
            Me.m_dcGENDER = Me.Columns("GENDER")
            Me.m_dcPRIVACY = Me.Columns("PRIVACY")
            Me.m_dcUSE_BACKORDER = Me.Columns("USE_BACKORDER")
            Me.m_dcCASH_PRINT_OPT = Me.Columns("CASH_PRINT_OPT")
            Me.m_dcCODE2 = Me.Columns("CODE2")
            Me.m_dcZERO_DATE = Me.Columns("ZERO_DATE")
            Me.m_dcSALETYPE_ID = Me.Columns("SALETYPE_ID")
            Me.m_dcSOURCE = Me.Columns("SOURCE")
            Me.m_dcCUSTOMERSTATUS = Me.Columns("CUSTOMERSTATUS")
            Me.m_dcAMOUNT1 = Me.Columns("AMOUNT1")
            Me.m_dcAMOUNT2 = Me.Columns("AMOUNT2")
            Me.m_dcAMOUNT3 = Me.Columns("AMOUNT3")
            Me.m_dcPRINT_BPAY = Me.Columns("PRINT_BPAY")
            Me.m_dcBPAY_REFERENCE = Me.Columns("BPAY_REFERENCE")
            Me.m_dcBPAY_TYPE = Me.Columns("BPAY_TYPE")
            Me.m_dcLOYALCAM_ID = Me.Columns("LOYALCAM_ID")
            Me.m_dcLOYALTY_MEMNUM = Me.Columns("LOYALTY_MEMNUM")
            Me.m_dcLOY_POINTS_ACCUM = Me.Columns("LOY_POINTS_ACCUM")
            Me.m_dcLOY_QUAL_TO_REDEEM = Me.Columns("LOY_QUAL_TO_REDEEM")
            Me.m_dcDT_LASTUPDATED = Me.Columns("DT_LASTUPDATED")
            Me.m_dcLABOUR_PRICE_CODE = Me.Columns("LABOUR_PRICE_CODE")
            Me.m_dcIS_COMPANY = Me.Columns("IS_COMPANY")
            Me.m_dcPERMS_ALLOWED = Me.Columns("PERMS_ALLOWED")
            Me.m_dcSTREET_COUNTRY = Me.Columns("STREET_COUNTRY")
            Me.m_dcPOSTAL_COUNTRY = Me.Columns("POSTAL_COUNTRY")
            Me.m_dcDEL_COUNTRY = Me.Columns("DEL_COUNTRY")
            ' After the table's columns change, run this method again before relying on any field,
            ' because an earlier lookup may have stored a reference that is now stale or Nothing.
            Me.m_dcOSO_UID = Me.Columns("OSO_UID")
            Me.m_dcOSO_PWD = Me.Columns("OSO_PWD")
            Me.m_dcOSO_WAU_Rec = Me.Columns("OSO_WAU_Rec")
            Me.m_dcOSO_Active = Me.Columns("OSO_Active")
            Me.m_dcCO_EXT_ID = Me.Columns("CO_EXT_ID")
            Me.m_dcSERVER_ERROR = Me.Columns("SERVER_ERROR")
            Me.m_dcSYNC_TOKEN = Me.Columns("SYNC_TOKEN")
            ' This is the final lookup. The method reports no missing columns, so checking a field
            ' for Nothing is the only way to detect one.
            Me.m_dcSYNC_NEW_REC = Me.Columns("SYNC_NEW_REC")
        End Sub

    End Class

#End Region

End Class
