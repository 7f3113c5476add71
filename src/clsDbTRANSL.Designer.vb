Partial Friend NotInheritable Class clsDbTRANSL

    Partial Friend Class clsDtTRANSL
        Inherits System.Data.TypedTableBase(Of clsDrTRANSL)

        Private Sub InitClass()
            Me.m_dcRECNUM = New System.Data.DataColumn("RECNUM", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcRECNUM.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRECNUM)
            Me.m_dcCOMPANY_ID = New System.Data.DataColumn("COMPANY_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcCOMPANY_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCOMPANY_ID)
            Me.m_dcBRANCH_ID = New System.Data.DataColumn("BRANCH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBRANCH_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcBRANCH_ID)
            Me.m_dcID = New System.Data.DataColumn("ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcID)
            Me.m_dcTRANSH_ID = New System.Data.DataColumn("TRANSH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcTRANSH_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTRANSH_ID)
            Me.m_dcPRODDTL_ID = New System.Data.DataColumn("PRODDTL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRODDTL_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRODDTL_ID)
            Me.m_dcGLCHART_ID = New System.Data.DataColumn("GLCHART_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcGLCHART_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGLCHART_ID)
            Me.m_dcACCOUNT_ID = New System.Data.DataColumn("ACCOUNT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcACCOUNT_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcACCOUNT_ID)
            Me.m_dcSALETYPE_ID = New System.Data.DataColumn("SALETYPE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSALETYPE_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSALETYPE_ID)
            Me.m_dcENT_DATE = New System.Data.DataColumn("ENT_DATE", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcENT_DATE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcENT_DATE)
            Me.m_dcPOST_DATE = New System.Data.DataColumn("POST_DATE", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcPOST_DATE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPOST_DATE)
            Me.m_dcYEAR = New System.Data.DataColumn("YEAR", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcYEAR.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcYEAR)
            Me.m_dcPERIOD = New System.Data.DataColumn("PERIOD", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcPERIOD.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPERIOD)
            Me.m_dcDESC = New System.Data.DataColumn("DESC", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDESC.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcDESC)
            Me.m_dcQTY = New System.Data.DataColumn("QTY", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcQTY.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY)
            Me.m_dcQTY_DEL_DOCKET = New System.Data.DataColumn("QTY_DEL_DOCKET", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcQTY_DEL_DOCKET.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_DEL_DOCKET)
            Me.m_dcQTY_PRE_SOLD = New System.Data.DataColumn("QTY_PRE_SOLD", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcQTY_PRE_SOLD.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_PRE_SOLD)
            Me.m_dcQTY_LAYBY = New System.Data.DataColumn("QTY_LAYBY", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcQTY_LAYBY.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_LAYBY)
            Me.m_dcQTY_BACK_ORDER = New System.Data.DataColumn("QTY_BACK_ORDER", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcQTY_BACK_ORDER.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_BACK_ORDER)
            Me.m_dcQTY_ORDERED = New System.Data.DataColumn("QTY_ORDERED", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcQTY_ORDERED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_ORDERED)
            Me.m_dcQTY_RECEIVED = New System.Data.DataColumn("QTY_RECEIVED", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcQTY_RECEIVED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_RECEIVED)
            Me.m_dcQTY_CREDITED = New System.Data.DataColumn("QTY_CREDITED", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcQTY_CREDITED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcQTY_CREDITED)
            Me.m_dcHOURS_WORKED = New System.Data.DataColumn("HOURS_WORKED", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcHOURS_WORKED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcHOURS_WORKED)
            Me.m_dcUSE_PACK_QTY = New System.Data.DataColumn("USE_PACK_QTY", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcUSE_PACK_QTY.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcUSE_PACK_QTY)
            Me.m_dcPACK_QTY = New System.Data.DataColumn("PACK_QTY", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPACK_QTY.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPACK_QTY)
            Me.m_dcORDERL_ID = New System.Data.DataColumn("ORDERL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcORDERL_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcORDERL_ID)
            Me.m_dcPRE_SOLD_FLAG = New System.Data.DataColumn("PRE_SOLD_FLAG", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPRE_SOLD_FLAG.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPRE_SOLD_FLAG)
            Me.m_dcRRP = New System.Data.DataColumn("RRP", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcRRP.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRRP)
            Me.m_dcUNIT_PRICE = New System.Data.DataColumn("UNIT_PRICE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcUNIT_PRICE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcUNIT_PRICE)
            Me.m_dcAMOUNT = New System.Data.DataColumn("AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcAMOUNT.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcAMOUNT)
            Me.m_dcUNIT_COST = New System.Data.DataColumn("UNIT_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcUNIT_COST.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcUNIT_COST)
            Me.m_dcSALES_TAX = New System.Data.DataColumn("SALES_TAX", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSALES_TAX.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSALES_TAX)
            Me.m_dcUNIT_TAX_COS = New System.Data.DataColumn("UNIT_TAX_COS", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcUNIT_TAX_COS.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcUNIT_TAX_COS)
            Me.m_dcTAX_CLAIMABLE = New System.Data.DataColumn("TAX_CLAIMABLE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcTAX_CLAIMABLE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTAX_CLAIMABLE)
            Me.m_dcDEPOSIT = New System.Data.DataColumn("DEPOSIT", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEPOSIT.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDEPOSIT)
            Me.m_dcDEPOSIT_AMOUNT = New System.Data.DataColumn("DEPOSIT_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEPOSIT_AMOUNT.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDEPOSIT_AMOUNT)
            Me.m_dcDEPOSIT_ID = New System.Data.DataColumn("DEPOSIT_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEPOSIT_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDEPOSIT_ID)
            Me.m_dcDEPOSIT_CR_TYPE = New System.Data.DataColumn("DEPOSIT_CR_TYPE", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcDEPOSIT_CR_TYPE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDEPOSIT_CR_TYPE)
            Me.m_dcORIGINAL_INV = New System.Data.DataColumn("ORIGINAL_INV", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcORIGINAL_INV.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcORIGINAL_INV)
            Me.m_dcSOURCE = New System.Data.DataColumn("SOURCE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcSOURCE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSOURCE)
            Me.m_dcTYPE = New System.Data.DataColumn("TYPE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcTYPE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTYPE)
            Me.m_dcNOTES = New System.Data.DataColumn("NOTES", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNOTES.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcNOTES)
            Me.m_dcRO_NOTES = New System.Data.DataColumn("RO_NOTES", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcRO_NOTES.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRO_NOTES)
            Me.m_dcCR_INV_JOB_CARD = New System.Data.DataColumn("CR_INV_JOB_CARD", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcCR_INV_JOB_CARD.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCR_INV_JOB_CARD)
            Me.m_dcTAX_DIFFERENCE = New System.Data.DataColumn("TAX_DIFFERENCE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcTAX_DIFFERENCE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTAX_DIFFERENCE)
            Me.m_dcCOST_DIFFERENCE = New System.Data.DataColumn("COST_DIFFERENCE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcCOST_DIFFERENCE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCOST_DIFFERENCE)
            Me.m_dcTAX_ON_CRINV = New System.Data.DataColumn("TAX_ON_CRINV", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcTAX_ON_CRINV.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTAX_ON_CRINV)
            Me.m_dcVEHICLES_ID = New System.Data.DataColumn("VEHICLES_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcVEHICLES_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcVEHICLES_ID)
            Me.m_dcCOST_TYPE = New System.Data.DataColumn("COST_TYPE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCOST_TYPE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCOST_TYPE)
            Me.m_dcKIT = New System.Data.DataColumn("KIT", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcKIT.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcKIT)
            Me.m_dcPROMO_REC = New System.Data.DataColumn("PROMO_REC", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPROMO_REC.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPROMO_REC)
            Me.m_dcSHIPPING_COST = New System.Data.DataColumn("SHIPPING_COST", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSHIPPING_COST.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSHIPPING_COST)
            Me.m_dcDUTY = New System.Data.DataColumn("DUTY", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcDUTY.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDUTY)
            Me.m_dcFILLED = New System.Data.DataColumn("FILLED", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcFILLED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcFILLED)
            Me.m_dcPUMP = New System.Data.DataColumn("PUMP", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            Me.m_dcPUMP.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPUMP)
            Me.m_dcSTOCKFILE_PRICE = New System.Data.DataColumn("STOCKFILE_PRICE", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcSTOCKFILE_PRICE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSTOCKFILE_PRICE)
            Me.m_dcCONTROL_NUMBER = New System.Data.DataColumn("CONTROL_NUMBER", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCONTROL_NUMBER.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCONTROL_NUMBER)
            Me.m_dcGST_TYPE = New System.Data.DataColumn("GST_TYPE", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcGST_TYPE.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGST_TYPE)
            Me.m_dcFOR_BRANCH = New System.Data.DataColumn("FOR_BRANCH", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcFOR_BRANCH.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcFOR_BRANCH)
            Me.m_dcWRECKTRH_ID = New System.Data.DataColumn("WRECKTRH_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcWRECKTRH_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcWRECKTRH_ID)
            Me.m_dcWRECKTRl_ID = New System.Data.DataColumn("WRECKTRl_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcWRECKTRl_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcWRECKTRl_ID)
            Me.m_dcBO_RECEIVE_ID = New System.Data.DataColumn("BO_RECEIVE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBO_RECEIVE_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcBO_RECEIVE_ID)
            Me.m_dcSUBLET_ID = New System.Data.DataColumn("SUBLET_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSUBLET_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSUBLET_ID)
            Me.m_dcFORCE_GST = New System.Data.DataColumn("FORCE_GST", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcFORCE_GST.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcFORCE_GST)
            Me.m_dcRECON_REC = New System.Data.DataColumn("RECON_REC", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcRECON_REC.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRECON_REC)
            Me.m_dcPOSITION = New System.Data.DataColumn("POSITION", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPOSITION.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPOSITION)
            Me.m_dcFOREIGN_AMOUNT = New System.Data.DataColumn("FOREIGN_AMOUNT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcFOREIGN_AMOUNT.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcFOREIGN_AMOUNT)
            Me.m_dcHOLDBACK_AMT = New System.Data.DataColumn("HOLDBACK_AMT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcHOLDBACK_AMT.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcHOLDBACK_AMT)
            Me.m_dcCLAIM_AMT = New System.Data.DataColumn("CLAIM_AMT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcCLAIM_AMT.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCLAIM_AMT)
            Me.m_dcBONUS_AMT = New System.Data.DataColumn("BONUS_AMT", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcBONUS_AMT.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcBONUS_AMT)
            Me.m_dcJOBCODE_ID = New System.Data.DataColumn("JOBCODE_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcJOBCODE_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcJOBCODE_ID)
            Me.m_dcReconL_ID = New System.Data.DataColumn("ReconL_ID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcReconL_ID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcReconL_ID)
            Me.m_dcBackOrd_TransL = New System.Data.DataColumn("BackOrd_TransL", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcBackOrd_TransL.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcBackOrd_TransL)
            Me.m_dcSERIAL_NO = New System.Data.DataColumn("SERIAL_NO", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcSERIAL_NO.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSERIAL_NO)
            Me.m_dcLOYALTY_POINTS = New System.Data.DataColumn("LOYALTY_POINTS", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLOYALTY_POINTS.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLOYALTY_POINTS)
            Me.m_dcLOYALTY_ACC_OR_RED = New System.Data.DataColumn("LOYALTY_ACC_OR_RED", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcLOYALTY_ACC_OR_RED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLOYALTY_ACC_OR_RED)
            Me.m_dcPARTS_ALLOCATED = New System.Data.DataColumn("PARTS_ALLOCATED", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPARTS_ALLOCATED.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPARTS_ALLOCATED)
            Me.m_dcFOR_SVC_CLAIM = New System.Data.DataColumn("FOR_SVC_CLAIM", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcFOR_SVC_CLAIM.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcFOR_SVC_CLAIM)
            Me.m_dcFOR_BILLBACK = New System.Data.DataColumn("FOR_BILLBACK", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcFOR_BILLBACK.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcFOR_BILLBACK)
            Me.m_dcBILLBACK_REASON = New System.Data.DataColumn("BILLBACK_REASON", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcBILLBACK_REASON.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcBILLBACK_REASON)
            Me.m_dcRoyRel_Approv_No = New System.Data.DataColumn("RoyRel_Approv_No", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcRoyRel_Approv_No.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRoyRel_Approv_No)
            Me.m_dcRoyRel_AgreedAmt = New System.Data.DataColumn("RoyRel_AgreedAmt", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcRoyRel_AgreedAmt.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRoyRel_AgreedAmt)
            Me.m_dcUnit_Price_Orig = New System.Data.DataColumn("Unit_Price_Orig", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcUnit_Price_Orig.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcUnit_Price_Orig)
            Me.m_dcSYNC_TOKEN = New System.Data.DataColumn("SYNC_TOKEN", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSYNC_TOKEN.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcSYNC_TOKEN)
            Me.m_dcSYNC_NEW_REC = New System.Data.DataColumn("SYNC_NEW_REC", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcSYNC_NEW_REC.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcSYNC_NEW_REC)
        End Sub

        Public Function NewTRANSLRow() As clsDrTRANSL
            Return CType(Me.NewRow, clsDrTRANSL)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New clsDrTRANSL(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrTRANSL)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent TRANSLRowChanged(Me, New clsDtTRANSLRowChangeEventArgs(CType(e.Row, clsDrTRANSL), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent TRANSLRowChanging(Me, New clsDtTRANSLRowChangeEventArgs(CType(e.Row, clsDrTRANSL), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TRANSLRowDeleted(Me, New clsDtTRANSLRowChangeEventArgs(CType(e.Row, clsDrTRANSL), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TRANSLRowDeleting(Me, New clsDtTRANSLRowChangeEventArgs(CType(e.Row, clsDrTRANSL), e.Action))
        End Sub

        Public Sub RemoveTRANSLRow(ByVal row As clsDrTRANSL)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub TRANSLRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtTRANSLRowChangeEventArgs)

    End Class

    Partial Friend Class clsDrTRANSL
        Inherits System.Data.DataRow

        Private m_dtTRANSL As clsDtTRANSL

        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtTRANSL = CType(Me.Table, clsDtTRANSL)
        End Sub

        Public Property RECNUM() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.RECNUMColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.RECNUMColumn) = value
            End Set
        End Property

        Public Property COMPANY_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.COMPANY_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.COMPANY_IDColumn) = value
            End Set
        End Property

        Public Property BRANCH_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.BRANCH_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.BRANCH_IDColumn) = value
            End Set
        End Property

        Public Property ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.IDColumn) = value
            End Set
        End Property

        Public Property TRANSH_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.TRANSH_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.TRANSH_IDColumn) = value
            End Set
        End Property

        Public Property PRODDTL_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.PRODDTL_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.PRODDTL_IDColumn) = value
            End Set
        End Property

        Public Property GLCHART_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.GLCHART_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.GLCHART_IDColumn) = value
            End Set
        End Property

        Public Property ACCOUNT_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.ACCOUNT_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.ACCOUNT_IDColumn) = value
            End Set
        End Property

        Public Property SALETYPE_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSL.SALETYPE_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSL.SALETYPE_IDColumn) = value
            End Set
        End Property

        Public Property ENT_DATE() As Date
            Get
                Return CType(Me(Me.m_dtTRANSL.ENT_DATEColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtTRANSL.ENT_DATEColumn) = value
            End Set
        End Property

        Public Property POST_DATE() As Date
            Get
                Return CType(Me(Me.m_dtTRANSL.POST_DATEColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtTRANSL.POST_DATEColumn) = value
            End Set
        End Property

        Public Property YEAR() As Short
            Get
                Return CType(Me(Me.m_dtTRANSL.YEARColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSL.YEARColumn) = value
            End Set
        End Property

        Public Property PERIOD() As Short
            Get
                Return CType(Me(Me.m_dtTRANSL.PERIODColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSL.PERIODColumn) = value
            End Set
        End Property

        Public Property DESC() As String
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSL.DESCColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'DESC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtTRANSL.DESCColumn) = value
            End Set
        End Property

        Public Function IsDESCNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSL.DESCColumn)
        End Function

        Public Sub SetDESCNull()
            Me(Me.m_dtTRANSL.DESCColumn) = System.Convert.DBNull
        End Sub

        Public Property QTY() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.QTYColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.QTYColumn) = value
            End Set
        End Property

        Public Property QTY_DEL_DOCKET() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSL.QTY_DEL_DOCKETColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtTRANSL.QTY_DEL_DOCKETColumn) = value
            End Set
        End Property

    End Class

End Class
