' Adds one row to the TRANSL table through a single shared Insert method that takes every column
' value as its own argument. The method joins a fixed column list with a matching list of named
' placeholders. It binds each argument to its placeholder with an explicit SQL type and runs the
' statement once, on the connection and transaction the caller supplies. Opening the connection
' and committing or rolling back are left to the caller, so the row becomes permanent only when
' that caller commits. Any failure other than a thread abort reaches the caller as an
' ApplicationException that wraps the original error.
Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbTRANSL

#Region "Data-Modification Methods"
    ''----------------------------------------------------------------------------------------------------
    ''Procedure:    Insert
    ''----------------------------------------------------------------------------------------------------
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection _
      , ByVal stTransaction As SqlTransaction _
      , ByVal intRECNUM As Int32 _
      , ByVal intCOMPANY_ID As Int32 _
      , ByVal intBRANCH_ID As Int32 _
      , ByVal intID As Int32 _
      , ByVal intTRANSH_ID As Int32 _
      , ByVal intPRODDTL_ID As Int32 _
      , ByVal intGLCHART_ID As Int32 _
      , ByVal intACCOUNT_ID As Int32 _
      , ByVal intSALETYPE_ID As Int32 _
      , ByVal dtENT_DATE As DateTime _
      , ByVal dtPOST_DATE As DateTime _
      , ByVal shtYEAR As Int16 _
      , ByVal shtPERIOD As Int16 _
      , ByVal strDESC As String _
      , ByVal decQTY As Decimal _
      , ByVal decQTY_DEL_DOCKET As Decimal _
      , ByVal decQTY_PRE_SOLD As Decimal _
      , ByVal decQTY_LAYBY As Decimal _
      , ByVal decQTY_BACK_ORDER As Decimal _
      , ByVal decQTY_ORDERED As Decimal _
      , ByVal decQTY_RECEIVED As Decimal _
      , ByVal decQTY_CREDITED As Decimal _
      , ByVal decHOURS_WORKED As Decimal _
      , ByVal strUSE_PACK_QTY As String _
      , ByVal intPACK_QTY As Int32 _
      , ByVal intORDERL_ID As Int32 _
      , ByVal strPRE_SOLD_FLAG As String _
      , ByVal decRRP As Decimal _
      , ByVal decUNIT_PRICE As Decimal _
      , ByVal decAMOUNT As Decimal _
      , ByVal decUNIT_COST As Decimal _
      , ByVal decSALES_TAX As Decimal _
      , ByVal decUNIT_TAX_COS As Decimal _
      , ByVal decTAX_CLAIMABLE As Decimal _
      , ByVal strDEPOSIT As String _
      , ByVal decDEPOSIT_AMOUNT As Decimal _
      , ByVal intDEPOSIT_ID As Int32 _
      , ByVal shtDEPOSIT_CR_TYPE As Int16 _
      , ByVal intORIGINAL_INV As Int32 _
      , ByVal strSOURCE As String _
      , ByVal strTYPE As String _
      , ByVal strNOTES As String _
      , ByVal strRO_NOTES As String _
      , ByVal intCR_INV_JOB_CARD As Int32 _
      , ByVal decTAX_DIFFERENCE As Decimal _
      , ByVal decCOST_DIFFERENCE As Decimal _
      , ByVal decTAX_ON_CRINV As Decimal _
      , ByVal intVEHICLES_ID As Int32 _
      , ByVal strCOST_TYPE As String _
      , ByVal intKIT As Int32 _
      , ByVal intPROMO_REC As Int32 _
      , ByVal decSHIPPING_COST As Decimal _
      , ByVal decDUTY As Decimal _
      , ByVal strFILLED As String _
      , ByVal shtPUMP As Int16 _
      , ByVal decSTOCKFILE_PRICE As Decimal _
      , ByVal strCONTROL_NUMBER As String _
      , ByVal strGST_TYPE As String _
      , ByVal intFOR_BRANCH As Int32 _
      , ByVal intWRECKTRH_ID As Int32 _
      , ByVal intWRECKTRl_ID As Int32 _
      , ByVal intBO_RECEIVE_ID As Int32 _
      , ByVal intSUBLET_ID As Int32 _
      , ByVal strFORCE_GST As String _
      , ByVal intRECON_REC As Int32 _
      , ByVal intPOSITION As Int32 _
      , ByVal decFOREIGN_AMOUNT As Decimal _
      , ByVal decHOLDBACK_AMT As Decimal _
      , ByVal decCLAIM_AMT As Decimal _
      , ByVal decBONUS_AMT As Decimal _
      , ByVal intJOBCODE_ID As Int32 _
      , ByVal intReconL_ID As Int32 _
      , ByVal intBackOrd_TransL As Int32 _
      , ByVal strSERIAL_NO As String _
      , ByVal intLOYALTY_POINTS As Int32 _
      , ByVal strLOYALTY_ACC_OR_RED As String _
      , ByVal strPARTS_ALLOCATED As String _
      , ByVal strFOR_SVC_CLAIM As String _
      , ByVal strFOR_BILLBACK As String _
      , ByVal strBILLBACK_REASON As String _
      , ByVal strRoyRel_Approv_No As String _
      , ByVal decRoyRel_AgreedAmt As Decimal _
      , ByVal decUnit_Price_Orig As Decimal _
      , ByVal intSYNC_TOKEN As Nullable(Of Int32) _
      , ByVal intSYNC_NEW_REC As Nullable(Of Int32) _
  )
        ' The Try covers both building the statement and executing it, so a failure while binding
        ' a parameter and an error reported by the server both end up in the same handlers below.
        ' Because leaving a Using block through an exception runs its Dispose first, the command
        ' is already disposed by the time either Catch clause runs.
        Try
            ' strSQL holds only column names and placeholder names, never a caller value. All data
            ' travels in the Parameters collection, so text such as notes containing quote
            ' characters needs no escaping here.
            Dim strSQL As String

            ' The column list and the VALUES list are positional: the Nth bracketed column
            ' receives the Nth placeholder. Adding, removing or reordering a column means editing
            ' both lists at the same spot and adding a matching Parameters.Add call below.
            ' Otherwise the server rejects the statement for a count mismatch or an undeclared
            ' variable, or stores values in the wrong columns when the types happen to fit. The
            ' square brackets let names such as DESC, which is a T-SQL keyword, stand as column
            ' identifiers.
            strSQL = "INSERT INTO [TRANSL] (" _
                              & "[RECNUM]" _
                              & ", [COMPANY_ID]" _
                              & ", [BRANCH_ID]" _
                              & ", [ID]" _
                              & ", [TRANSH_ID]" _
                              & ", [PRODDTL_ID]" _
                              & ", [GLCHART_ID]" _
                              & ", [ACCOUNT_ID]" _
                              & ", [SALETYPE_ID]" _
                              & ", [ENT_DATE]" _
                              & ", [POST_DATE]" _
                              & ", [YEAR]" _
                              & ", [PERIOD]" _
                              & ", [DESC]" _
                              & ", [QTY]" _
                              & ", [QTY_DEL_DOCKET]" _
                              & ", [QTY_PRE_SOLD]" _
                              & ", [QTY_LAYBY]" _
                              & ", [QTY_BACK_ORDER]" _
                              & ", [QTY_ORDERED]" _
                              & ", [QTY_RECEIVED]" _
                              & ", [QTY_CREDITED]" _
                              & ", [HOURS_WORKED]" _
                              & ", [USE_PACK_QTY]" _
                              & ", [PACK_QTY]" _
                              & ", [ORDERL_ID]" _
                              & ", [PRE_SOLD_FLAG]" _
                              & ", [RRP]" _
                              & ", [UNIT_PRICE]" _
                              & ", [AMOUNT]" _
                              & ", [UNIT_COST]" _
                              & ", [SALES_TAX]" _
                              & ", [UNIT_TAX_COS]" _
                              & ", [TAX_CLAIMABLE]" _
                              & ", [DEPOSIT]" _
                              & ", [DEPOSIT_AMOUNT]" _
                              & ", [DEPOSIT_ID]" _
                              & ", [DEPOSIT_CR_TYPE]" _
                              & ", [ORIGINAL_INV]" _
                              & ", [SOURCE]" _
                              & ", [TYPE]" _
                              & ", [NOTES]" _
                              & ", [RO_NOTES]" _
                              & ", [CR_INV_JOB_CARD]" _
                              & ", [TAX_DIFFERENCE]" _
                              & ", [COST_DIFFERENCE]" _
                              & ", [TAX_ON_CRINV]" _
                              & ", [VEHICLES_ID]" _
                              & ", [COST_TYPE]" _
                              & ", [KIT]" _
                              & ", [PROMO_REC]" _
                              & ", [SHIPPING_COST]" _
                              & ", [DUTY]" _
                              & ", [FILLED]" _
                              & ", [PUMP]" _
                              & ", [STOCKFILE_PRICE]" _
                              & ", [CONTROL_NUMBER]" _
                              & ", [GST_TYPE]" _
                              & ", [FOR_BRANCH]" _
                              & ", [WRECKTRH_ID]" _
                              & ", [WRECKTRl_ID]" _
                              & ", [BO_RECEIVE_ID]" _
                              & ", [SUBLET_ID]" _
                              & ", [FORCE_GST]" _
                              & ", [RECON_REC]" _
                              & ", [POSITION]" _
                              & ", [FOREIGN_AMOUNT]" _
                              & ", [HOLDBACK_AMT]" _
                              & ", [CLAIM_AMT]" _
                              & ", [BONUS_AMT]" _
                              & ", [JOBCODE_ID]" _
                              & ", [ReconL_ID]" _
                              & ", [BackOrd_TransL]" _
                              & ", [SERIAL_NO]" _
                              & ", [LOYALTY_POINTS]" _
                              & ", [LOYALTY_ACC_OR_RED]" _
                              & ", [PARTS_ALLOCATED]" _
                              & ", [FOR_SVC_CLAIM]" _
                              & ", [FOR_BILLBACK]" _
                              & ", [BILLBACK_REASON]" _
                              & ", [RoyRel_Approv_No]" _
                              & ", [RoyRel_AgreedAmt]" _
                              & ", [Unit_Price_Orig]" _
                              & ", [SYNC_TOKEN]" _
                              & ", [SYNC_NEW_REC]" _
                           & ") VALUES (" _
                              & "@RECNUM" _
                              & ", @COMPANY_ID" _
                              & ", @BRANCH_ID" _
                              & ", @ID" _
                              & ", @TRANSH_ID" _
                              & ", @PRODDTL_ID" _
                              & ", @GLCHART_ID" _
                              & ", @ACCOUNT_ID" _
                              & ", @SALETYPE_ID" _
                              & ", @ENT_DATE" _
                              & ", @POST_DATE" _
                              & ", @YEAR" _
                              & ", @PERIOD" _
                              & ", @DESC" _
                              & ", @QTY" _
                              & ", @QTY_DEL_DOCKET" _
                              & ", @QTY_PRE_SOLD" _
                              & ", @QTY_LAYBY" _
                              & ", @QTY_BACK_ORDER" _
                              & ", @QTY_ORDERED" _
                              & ", @QTY_RECEIVED" _
                              & ", @QTY_CREDITED" _
                              & ", @HOURS_WORKED" _
                              & ", @USE_PACK_QTY" _
                              & ", @PACK_QTY" _
                              & ", @ORDERL_ID" _
                              & ", @PRE_SOLD_FLAG" _
                              & ", @RRP" _
                              & ", @UNIT_PRICE" _
                              & ", @AMOUNT" _
                              & ", @UNIT_COST" _
                              & ", @SALES_TAX" _
                              & ", @UNIT_TAX_COS" _
                              & ", @TAX_CLAIMABLE" _
                              & ", @DEPOSIT" _
                              & ", @DEPOSIT_AMOUNT" _
                              & ", @DEPOSIT_ID" _
                              & ", @DEPOSIT_CR_TYPE" _
                              & ", @ORIGINAL_INV" _
                              & ", @SOURCE" _
                              & ", @TYPE" _
                              & ", @NOTES" _
                              & ", @RO_NOTES" _
                              & ", @CR_INV_JOB_CARD" _
                              & ", @TAX_DIFFERENCE" _
                              & ", @COST_DIFFERENCE" _
                              & ", @TAX_ON_CRINV" _
                              & ", @VEHICLES_ID" _
                              & ", @COST_TYPE" _
                              & ", @KIT" _
                              & ", @PROMO_REC" _
                              & ", @SHIPPING_COST" _
                              & ", @DUTY" _
                              & ", @FILLED" _
                              & ", @PUMP" _
                              & ", @STOCKFILE_PRICE" _
                              & ", @CONTROL_NUMBER" _
                              & ", @GST_TYPE" _
                              & ", @FOR_BRANCH" _
                              & ", @WRECKTRH_ID" _
                              & ", @WRECKTRl_ID" _
                              & ", @BO_RECEIVE_ID" _
                              & ", @SUBLET_ID" _
                              & ", @FORCE_GST" _
                              & ", @RECON_REC" _
                              & ", @POSITION" _
                              & ", @FOREIGN_AMOUNT" _
                              & ", @HOLDBACK_AMT" _
                              & ", @CLAIM_AMT" _
                              & ", @BONUS_AMT" _
                              & ", @JOBCODE_ID" _
                              & ", @ReconL_ID" _
                              & ", @BackOrd_TransL" _
                              & ", @SERIAL_NO" _
                              & ", @LOYALTY_POINTS" _
                              & ", @LOYALTY_ACC_OR_RED" _
                              & ", @PARTS_ALLOCATED" _
                              & ", @FOR_SVC_CLAIM" _
                              & ", @FOR_BILLBACK" _
                              & ", @BILLBACK_REASON" _
                              & ", @RoyRel_Approv_No" _
                              & ", @RoyRel_AgreedAmt" _
                              & ", @Unit_Price_Orig" _
                              & ", @SYNC_TOKEN" _
                              & ", @SYNC_NEW_REC" _
                           & ")"
            ' Passing stTransaction to the constructor enlists the command in the caller's
            ' transaction. ADO.NET requires this whenever the connection has a pending local
            ' transaction, and it requires the connection to be open already, since nothing here
            ' opens it. stTransaction may be Nothing only when no transaction is active on
            ' scConnection.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Each parameter is added by name with an explicit SqlDbType rather than a type
                ' inferred from the .NET value, so the server sees int, smallint, decimal, char,
                ' varchar or datetime as declared here. Every name must match a placeholder in
                ' strSQL, or the server reports a variable that was not declared or not supplied.
                scCommand.Parameters.Add("@RECNUM", SqlDbType.Int).Value = intRECNUM
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                ' Integer arguments such as intID are value types and cannot be Nothing, so this
                ' method cannot store NULL in any of the int columns. Whatever number the caller
                ' passes, including zero, is stored as that number.
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@TRANSH_ID", SqlDbType.Int).Value = intTRANSH_ID
                scCommand.Parameters.Add("@PRODDTL_ID", SqlDbType.Int).Value = intPRODDTL_ID
                scCommand.Parameters.Add("@GLCHART_ID", SqlDbType.Int).Value = intGLCHART_ID
                scCommand.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                scCommand.Parameters.Add("@SALETYPE_ID", SqlDbType.Int).Value = intSALETYPE_ID
                ' SqlDbType.DateTime maps to the SQL datetime type, whose range begins far later
                ' than DateTime.MinValue. An unset default DateTime passed as dtENT_DATE or
                ' dtPOST_DATE therefore makes the insert fail with an out-of-range error that is
                ' wrapped below. Neither date can be stored as NULL.
                scCommand.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                scCommand.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                ' Int16 arguments go to smallint columns unchanged; nothing here checks shtYEAR or
                ' shtPERIOD against any range.
                scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                ' strDESC is checked with Is Nothing, so only a missing reference becomes SQL
                ' NULL. Any actual string value, however short, is stored as given.
                If strDESC Is Nothing Then
                    ' DBNull.Value is needed rather than Nothing because SqlClient treats a
                    ' parameter whose Value is Nothing as not supplied, and the statement would
                    ' then fail instead of inserting NULL.
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If
                ' Decimal parameters carry no explicit precision or scale, so SqlClient takes them
                ' from each value, and the column's declared decimal type decides what is stored.
                ' For example, a column with two decimal places would store 1.235 as 1.24. A value
                ' too large for the column fails with an arithmetic overflow that reaches the
                ' general Catch below.
                scCommand.Parameters.Add("@QTY", SqlDbType.Decimal).Value = decQTY
                scCommand.Parameters.Add("@QTY_DEL_DOCKET", SqlDbType.Decimal).Value = decQTY_DEL_DOCKET
                scCommand.Parameters.Add("@QTY_PRE_SOLD", SqlDbType.Decimal).Value = decQTY_PRE_SOLD
                scCommand.Parameters.Add("@QTY_LAYBY", SqlDbType.Decimal).Value = decQTY_LAYBY
                scCommand.Parameters.Add("@QTY_BACK_ORDER", SqlDbType.Decimal).Value = decQTY_BACK_ORDER
                scCommand.Parameters.Add("@QTY_ORDERED", SqlDbType.Decimal).Value = decQTY_ORDERED
                scCommand.Parameters.Add("@QTY_RECEIVED", SqlDbType.Decimal).Value = decQTY_RECEIVED
                scCommand.Parameters.Add("@QTY_CREDITED", SqlDbType.Decimal).Value = decQTY_CREDITED
                ' HOURS_WORKED uses the same unsized decimal binding as the quantity columns, so
                ' the same rounding and overflow behaviour applies.
                scCommand.Parameters.Add("@HOURS_WORKED", SqlDbType.Decimal).Value = decHOURS_WORKED
                ' Char parameters get no size, so SqlClient sizes each one from the string passed.
                ' A fixed-width char column pads a shorter value with trailing spaces, and a
                ' longer value fails the insert with a truncation error. Unlike strDESC, this and
                ' the other string arguments get no Nothing-to-DBNull mapping, so callers must
                ' supply an actual string for each one.
                scCommand.Parameters.Add("@USE_PACK_QTY", SqlDbType.Char).Value = strUSE_PACK_QTY
                scCommand.Parameters.Add("@PACK_QTY", SqlDbType.Int).Value = intPACK_QTY
                scCommand.Parameters.Add("@ORDERL_ID", SqlDbType.Int).Value = intORDERL_ID
                scCommand.Parameters.Add("@PRE_SOLD_FLAG", SqlDbType.Char).Value = strPRE_SOLD_FLAG
                scCommand.Parameters.Add("@RRP", SqlDbType.Decimal).Value = decRRP
                scCommand.Parameters.Add("@UNIT_PRICE", SqlDbType.Decimal).Value = decUNIT_PRICE
                ' Each value is bound independently: nothing here checks that AMOUNT relates to
                ' QTY and UNIT_PRICE, or that the tax and cost figures agree with one another.
                ' This method stores whatever combination it is given.
                scCommand.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                scCommand.Parameters.Add("@UNIT_COST", SqlDbType.Decimal).Value = decUNIT_COST
                scCommand.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                scCommand.Parameters.Add("@UNIT_TAX_COS", SqlDbType.Decimal).Value = decUNIT_TAX_COS
                scCommand.Parameters.Add("@TAX_CLAIMABLE", SqlDbType.Decimal).Value = decTAX_CLAIMABLE
                ' The DEPOSIT flag and DEPOSIT_AMOUNT are also written independently, so a nonzero
                ' amount can be stored alongside any flag value the caller passes.
                scCommand.Parameters.Add("@DEPOSIT", SqlDbType.Char).Value = strDEPOSIT
                scCommand.Parameters.Add("@DEPOSIT_AMOUNT", SqlDbType.Decimal).Value = decDEPOSIT_AMOUNT
                scCommand.Parameters.Add("@DEPOSIT_ID", SqlDbType.Int).Value = intDEPOSIT_ID
                scCommand.Parameters.Add("@DEPOSIT_CR_TYPE", SqlDbType.SmallInt).Value = shtDEPOSIT_CR_TYPE
                scCommand.Parameters.Add("@ORIGINAL_INV", SqlDbType.Int).Value = intORIGINAL_INV
                ' VarChar parameters likewise take their size from the value. SOURCE, TYPE, NOTES
                ' and RO_NOTES have no Nothing check like the one on DESC, so a missing string
                ' here is not turned into NULL.
                scCommand.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                scCommand.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                scCommand.Parameters.Add("@NOTES", SqlDbType.VarChar).Value = strNOTES
                scCommand.Parameters.Add("@RO_NOTES", SqlDbType.VarChar).Value = strRO_NOTES
                scCommand.Parameters.Add("@CR_INV_JOB_CARD", SqlDbType.Int).Value = intCR_INV_JOB_CARD
                scCommand.Parameters.Add("@TAX_DIFFERENCE", SqlDbType.Decimal).Value = decTAX_DIFFERENCE
                scCommand.Parameters.Add("@COST_DIFFERENCE", SqlDbType.Decimal).Value = decCOST_DIFFERENCE
                scCommand.Parameters.Add("@TAX_ON_CRINV", SqlDbType.Decimal).Value = decTAX_ON_CRINV
                scCommand.Parameters.Add("@VEHICLES_ID", SqlDbType.Int).Value = intVEHICLES_ID
                scCommand.Parameters.Add("@COST_TYPE", SqlDbType.Char).Value = strCOST_TYPE
                scCommand.Parameters.Add("@KIT", SqlDbType.Int).Value = intKIT
                scCommand.Parameters.Add("@PROMO_REC", SqlDbType.Int).Value = intPROMO_REC
                scCommand.Parameters.Add("@SHIPPING_COST", SqlDbType.Decimal).Value = decSHIPPING_COST
                scCommand.Parameters.Add("@DUTY", SqlDbType.Decimal).Value = decDUTY
                scCommand.Parameters.Add("@FILLED", SqlDbType.Char).Value = strFILLED
                scCommand.Parameters.Add("@PUMP", SqlDbType.SmallInt).Value = shtPUMP
                scCommand.Parameters.Add("@STOCKFILE_PRICE", SqlDbType.Decimal).Value = decSTOCKFILE_PRICE
                ' CONTROL_NUMBER is bound as fixed-width char rather than varchar, so the padding
                ' rule described for the flag columns applies to it as well.
                scCommand.Parameters.Add("@CONTROL_NUMBER", SqlDbType.Char).Value = strCONTROL_NUMBER
                scCommand.Parameters.Add("@GST_TYPE", SqlDbType.Char).Value = strGST_TYPE
                scCommand.Parameters.Add("@FOR_BRANCH", SqlDbType.Int).Value = intFOR_BRANCH
                scCommand.Parameters.Add("@WRECKTRH_ID", SqlDbType.Int).Value = intWRECKTRH_ID
                ' The parameter name, its placeholder and its column all keep the spelling
                ' WRECKTRl_ID; a rename must change all three together.
                scCommand.Parameters.Add("@WRECKTRl_ID", SqlDbType.Int).Value = intWRECKTRl_ID
                scCommand.Parameters.Add("@BO_RECEIVE_ID", SqlDbType.Int).Value = intBO_RECEIVE_ID
                scCommand.Parameters.Add("@SUBLET_ID", SqlDbType.Int).Value = intSUBLET_ID
                scCommand.Parameters.Add("@FORCE_GST", SqlDbType.Char).Value = strFORCE_GST
                scCommand.Parameters.Add("@RECON_REC", SqlDbType.Int).Value = intRECON_REC
                scCommand.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                scCommand.Parameters.Add("@FOREIGN_AMOUNT", SqlDbType.Decimal).Value = decFOREIGN_AMOUNT
                scCommand.Parameters.Add("@HOLDBACK_AMT", SqlDbType.Decimal).Value = decHOLDBACK_AMT
                scCommand.Parameters.Add("@CLAIM_AMT", SqlDbType.Decimal).Value = decCLAIM_AMT
                scCommand.Parameters.Add("@BONUS_AMT", SqlDbType.Decimal).Value = decBONUS_AMT
                scCommand.Parameters.Add("@JOBCODE_ID", SqlDbType.Int).Value = intJOBCODE_ID
                scCommand.Parameters.Add("@ReconL_ID", SqlDbType.Int).Value = intReconL_ID
                scCommand.Parameters.Add("@BackOrd_TransL", SqlDbType.Int).Value = intBackOrd_TransL
                ' SERIAL_NO is variable-length text with no Nothing mapping, so the caller must
                ' pass a string even when there is no serial number.
                scCommand.Parameters.Add("@SERIAL_NO", SqlDbType.VarChar).Value = strSERIAL_NO
                scCommand.Parameters.Add("@LOYALTY_POINTS", SqlDbType.Int).Value = intLOYALTY_POINTS
                scCommand.Parameters.Add("@LOYALTY_ACC_OR_RED", SqlDbType.Char).Value = strLOYALTY_ACC_OR_RED
                scCommand.Parameters.Add("@PARTS_ALLOCATED", SqlDbType.Char).Value = strPARTS_ALLOCATED
                scCommand.Parameters.Add("@FOR_SVC_CLAIM", SqlDbType.Char).Value = strFOR_SVC_CLAIM
                scCommand.Parameters.Add("@FOR_BILLBACK", SqlDbType.Char).Value = strFOR_BILLBACK
                scCommand.Parameters.Add("@BILLBACK_REASON", SqlDbType.Char).Value = strBILLBACK_REASON
                ' RoyRel_Approv_No follows the same varchar rule, while RoyRel_AgreedAmt below
                ' follows the unsized decimal rule.
                scCommand.Parameters.Add("@RoyRel_Approv_No", SqlDbType.VarChar).Value = strRoyRel_Approv_No
                scCommand.Parameters.Add("@RoyRel_AgreedAmt", SqlDbType.Decimal).Value = decRoyRel_AgreedAmt
                scCommand.Parameters.Add("@Unit_Price_Orig", SqlDbType.Decimal).Value = decUnit_Price_Orig
                ' Together with DESC, the two sync columns are the only ones this method can set
                ' to NULL. HasValue is tested first: a caller passing Nothing for intSYNC_TOKEN
                ' gets NULL stored, while a caller passing 7 gets 7.
                If Not intSYNC_TOKEN.HasValue Then
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' Assigning the Nullable itself is enough once HasValue is true, because
                    ' boxing a Nullable that holds a value yields a plain boxed Int32.
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                ' SYNC_NEW_REC is tested on its own, so one sync column can be NULL while the
                ' other holds a number.
                If Not intSYNC_NEW_REC.HasValue Then
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If
                ' The statement is sent once, and the affected-row count that ExecuteNonQuery
                ' returns is discarded, so success is signalled only by the absence of an
                ' exception. Server-side failures such as a duplicate key or a failed foreign key
                ' check raise an exception that flows to the handlers below.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Catch clauses are tried in order, so this one must stay above the general handler.
            ' Rethrowing with a bare Throw keeps the thread-abort exception's type and stack trace
            ' intact, instead of letting it be wrapped in an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other error is wrapped with a message that names the method and the table, and
            ' the original is kept as InnerException, so details such as a SqlException error
            ' number stay reachable. Nothing here rolls back stTransaction; that decision stays
            ' with the caller that owns the transaction.
            Throw New ApplicationException("clsDbTRANSL.Insert: Error inserting record to table ""TRANSL"": " & ex.Message, ex)
        End Try
    End Sub
#End Region

End Class
