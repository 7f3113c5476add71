' Defines part of a typed DataTable for the TRANSH table, together with shared routines that act
' on the same table directly in SQL Server. The nested table class keeps one cached DataColumn per
' TRANSH column and exposes each one through a read-only ...Column property. It has three
' constructors (a fresh table, settings copied from another table, and a deserialized table) and
' declares typed row-change events. The shared routines bypass the DataTable: three Delete
' overloads clear the whole table under different connection and transaction ownership,
' InsertSavedInvoice writes one row from separate arguments, and UpdateSavedInvoice rewrites
' chosen columns of the row whose ID matches. Each routine wraps failures in ApplicationException
' and keeps the original as InnerException, except that Delete rethrows a thread abort unchanged.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSH

    Partial Friend Class clsDtTRANSH
        Inherits Data.TypedTableBase(Of clsDrTRANSH)

        ''' <summary>
        ''' Each m_dc field stores the DataColumn for the TRANSH column of the same name, so code
        ''' can reach a column by reference instead of looking up its name string each time. The
        ''' matching ...Column property returns the field unchanged, so it yields Nothing until the
        ''' field has been assigned.
        ''' </summary>
        Private m_dcRECNUM As Data.DataColumn
        Private m_dcID As Data.DataColumn
        Private m_dcACCOUNT_ID As Data.DataColumn
        Private m_dcSALESMAN_ID As Data.DataColumn
        Private m_dcCOMPANY_ID As Data.DataColumn
        Private m_dcBRANCH_ID As Data.DataColumn
        Private m_dcBANK_ID As Data.DataColumn
        Private m_dcPAYEE_ID As Data.DataColumn
        Private m_dcMESSAGES_ID As Data.DataColumn
        Private m_dcVEHICLES_ID As Data.DataColumn
        Private m_dcREF1 As Data.DataColumn
        Private m_dcREF2 As Data.DataColumn
        Private m_dcLINE_COUNT As Data.DataColumn
        Private m_dcINVOICE_TYPE As Data.DataColumn
        Private m_dcINVOICE_STATUS As Data.DataColumn
        Private m_dcHOURS_STATUS As Data.DataColumn
        Private m_dcENT_DATE As Data.DataColumn
        Private m_dcPOST_DATE As Data.DataColumn
        Private m_dcREF_DATE As Data.DataColumn
        Private m_dcYEAR As Data.DataColumn
        Private m_dcPERIOD As Data.DataColumn
        Private m_dcDESC As Data.DataColumn
        Private m_dcDESC2 As Data.DataColumn
        Private m_dcAMOUNT As Data.DataColumn
        Private m_dcBALANCE As Data.DataColumn
        Private m_dcCR_INV_BALANCE As Data.DataColumn
        Private m_dcINTERNAL_AMOUNT As Data.DataColumn
        Private m_dcWARRANTY_AMOUNT As Data.DataColumn
        Private m_dcCOST As Data.DataColumn
        Private m_dcINTERNAL_COST As Data.DataColumn
        Private m_dcWARRANTY_COST As Data.DataColumn
        Private m_dcTAX_COST As Data.DataColumn
        Private m_dcSUBTOTAL As Data.DataColumn
        Private m_dcFREIGHT As Data.DataColumn
        Private m_dcSALES_TAX As Data.DataColumn
        Private m_dcROUNDING As Data.DataColumn
        Private m_dcTAX_DIFFERENCE As Data.DataColumn
        Private m_dcCOST_DIFFERENCE As Data.DataColumn
        Private m_dcSETT_DISCOUNT As Data.DataColumn
        Private m_dcLAYBY_AMOUNT As Data.DataColumn
        Private m_dcPARTS_AMOUNT As Data.DataColumn
        Private m_dcPARTS_COST As Data.DataColumn
        Private m_dcSERVICE_AMOUNT As Data.DataColumn
        Private m_dcSERVICE_COST As Data.DataColumn
        Private m_dcJOB_AMOUNT As Data.DataColumn
        Private m_dcJOB_COST As Data.DataColumn
        Private m_dcCONSUM_AMOUNT As Data.DataColumn
        Private m_dcCONSUM_COST As Data.DataColumn
        Private m_dcSUBLET_AMOUNT As Data.DataColumn
        Private m_dcSUBLET_COST As Data.DataColumn
        Private m_dcSOURCE As Data.DataColumn
        Private m_dcTYPE As Data.DataColumn
        Private m_dcOUTSTANDING As Data.DataColumn
        Private m_dcTAX_NUMBER As Data.DataColumn
        Private m_dcORDER_NUMBER As Data.DataColumn
        Private m_dcHOURS_WORKED As Data.DataColumn
        Private m_dcDESPATCH_BY As Data.DataColumn
        Private m_dcDEL_NAME As Data.DataColumn
        Private m_dcDEL_ADDRESS1 As Data.DataColumn
        Private m_dcDEL_ADDRESS2 As Data.DataColumn
        Private m_dcDEL_SUBURB As Data.DataColumn
        Private m_dcDEL_STATE As Data.DataColumn
        Private m_dcDEL_POSTCODE As Data.DataColumn
        Private m_dcFOLLOW_UP_DATE As Data.DataColumn
        Private m_dcSPEEDO As Data.DataColumn
        Private m_dcPHONE As Data.DataColumn
        Private m_dcNOTES As Data.DataColumn
        Private m_dcFOLLOW_UP_NOTES As Data.DataColumn
        Private m_dcRO_NOTES As Data.DataColumn
        Private m_dcPAYTYPES_ID As Data.DataColumn
        Private m_dcEFT As Data.DataColumn
        Private m_dcEFT_STATUS As Data.DataColumn
        Private m_dcEFT_ALLOCATION As Data.DataColumn
        Private m_dcEFT_CHEQUE_NAME As Data.DataColumn
        Private m_dcEFT_ACCOUNT As Data.DataColumn
        Private m_dcEFT_BANK_BSB As Data.DataColumn
        Private m_dcDEPOSIT_AMOUNT As Data.DataColumn
        Private m_dcPRINT_LABELS As Data.DataColumn
        Private m_dcFLOORPLAN_AMT As Data.DataColumn
        Private m_dcVEHICLE_DEBTOR As Data.DataColumn
        Private m_dcPRINT_DISCOUNT As Data.DataColumn
        Private m_dcDISCOUNT_DESC As Data.DataColumn
        Private m_dcVEHICLE_SWAP As Data.DataColumn
        Private m_dcVEHICLE_AMOUNT As Data.DataColumn
        Private m_dcUSER_CODE As Data.DataColumn
        Private m_dcGST_FREE_AMT As Data.DataColumn
        Private m_dcFUEL_AMOUNT As Data.DataColumn
        Private m_dcFUEL_COST As Data.DataColumn
        Private m_dcLITRES_SOLD As Data.DataColumn
        Private m_dcIMPORT_ID As Data.DataColumn
        Private m_dcDECLARATION As Data.DataColumn
        Private m_dcHOLDEN_STATUS As Data.DataColumn
        Private m_dcCLAIM_TYPE As Data.DataColumn
        Private m_dcFAILURE_CODE As Data.DataColumn
        Private m_dcCAUSE_PART As Data.DataColumn
        Private m_dcPRIMARY_CODE As Data.DataColumn
        Private m_dcDELADD_REC As Data.DataColumn
        Private m_dcCREDIT_PERIOD As Data.DataColumn
        Private m_dcOWNER_ID As Data.DataColumn
        Private m_dcVEHACCOUNT_ID As Data.DataColumn
        Private m_dcJOB_STATUS As Data.DataColumn
        Private m_dcPICKER As Data.DataColumn
        Private m_dcPICK_TIME As Data.DataColumn
        Private m_dcGLDEBTOR_ID As Data.DataColumn
        Private m_dcRECON_STATUS As Data.DataColumn
        Private m_dcRECON_PRODDTL_ID As Data.DataColumn
        Private m_dcPRINTED As Data.DataColumn
        Private m_dcDROP_OFF_TIME As Data.DataColumn
        Private m_dcPICK_UP_TIME As Data.DataColumn
        Private m_dcPOSITION As Data.DataColumn
        Private m_dcBPAY_REFERENCE As Data.DataColumn
        Private m_dcEFT_REFERENCE As Data.DataColumn
        Private m_dcPICK_UP_DATE As Data.DataColumn
        Private m_dcVan_ID As Data.DataColumn
        Private m_dcLOY_ACCRUED_PTS As Data.DataColumn
        Private m_dcLOY_REDEEMED_PTS As Data.DataColumn
        Private m_dcLOY_REDEEMED_MNY As Data.DataColumn
        Private m_dcEXT_SOURCE_ID As Data.DataColumn
        Private m_dcDISCOUNT_AMT As Data.DataColumn
        Private m_dcEXT_SOURCE_TYPE As Data.DataColumn
        Private m_dcVEH_HOURS As Data.DataColumn
        Private m_dcCREATED_TS As Data.DataColumn
        Private m_dcDEL_COUNTRY As Data.DataColumn
        Private m_dcAUTH_NUM As Data.DataColumn
        Private m_dcSERVER_ID As Data.DataColumn
        ''' <summary>
        ''' SYNC_TOKEN and SYNC_NEW_REC are the columns InsertSavedInvoice takes as Nullable(Of
        ''' Integer), and it writes NULL to them when the caller passes no value.
        ''' </summary>
        Private m_dcSYNC_TOKEN As Data.DataColumn
        Private m_dcSYNC_NEW_REC As Data.DataColumn

        ''' <summary>
        ''' Builds an empty TRANSH table. The name is set first, so it is already in place when
        ''' InitClass runs. BeginInit and EndInit bracket that call, so the schema is set up while
        ''' the table is marked as under initialization and the setup is finished in one step at
        ''' EndInit.
        ''' </summary>
        Public Sub New()
            Me.TableName = "TRANSH"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from an existing table but not its columns or rows, and it
        ''' does not assign the m_dc fields itself. table.DataSet is read without a check, so the
        ''' source table must belong to a DataSet or a NullReferenceException results.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source table differs
            ' from its own DataSet. A value the source merely inherited is then left to be
            ' inherited again instead of being fixed on this table. For example, a source with
            ' CaseSensitive False in a DataSet with False copies nothing, while True in that
            ' DataSet is copied.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name, for example "en-AU" against "en-US". Two
            ' different CultureInfo objects for the same culture therefore count as equal, and
            ' nothing is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied without any comparison, even when they hold
            ' their default values.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Deserialization constructor. VB requires MyBase.New as the first statement, so the base
        ''' class rebuilds the table from the serialized data before InitVars runs against the
        ''' restored table. Unlike the parameterless constructor, there is no InitClass call here.
        ''' </summary>
        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Read-only, so callers can use the column but cannot replace which DataColumn the table
        ''' tracks. The DataColumn object itself can still be changed through the returned
        ''' reference.
        ''' </summary>
        Public ReadOnly Property RECNUMColumn() As DataColumn
            Get
                Return Me.m_dcRECNUM
            End Get
        End Property

        ''' <summary>
        ''' ID is the value UpdateSavedInvoice matches in its WHERE clause, and InsertSavedInvoice
        ''' takes it from the caller instead of generating it.
        ''' </summary>
        Public ReadOnly Property IDColumn() As DataColumn
            Get
                Return Me.m_dcID
            End Get
        End Property

        Public ReadOnly Property ACCOUNT_IDColumn() As DataColumn
            Get
                Return Me.m_dcACCOUNT_ID
            End Get
        End Property

        Public ReadOnly Property SALESMAN_IDColumn() As DataColumn
            Get
                Return Me.m_dcSALESMAN_ID
            End Get
        End Property

        Public ReadOnly Property COMPANY_IDColumn() As DataColumn
            Get
                Return Me.m_dcCOMPANY_ID
            End Get
        End Property

        Public ReadOnly Property BRANCH_IDColumn() As DataColumn
            Get
                Return Me.m_dcBRANCH_ID
            End Get
        End Property

        Public ReadOnly Property BANK_IDColumn() As DataColumn
            Get
                Return Me.m_dcBANK_ID
            End Get
        End Property

        Public ReadOnly Property PAYEE_IDColumn() As DataColumn
            Get
                Return Me.m_dcPAYEE_ID
            End Get
        End Property

        Public ReadOnly Property MESSAGES_IDColumn() As DataColumn
            Get
                Return Me.m_dcMESSAGES_ID
            End Get
        End Property

        Public ReadOnly Property VEHICLES_IDColumn() As DataColumn
            Get
                Return Me.m_dcVEHICLES_ID
            End Get
        End Property

        Public ReadOnly Property REF1Column() As DataColumn
            Get
                Return Me.m_dcREF1
            End Get
        End Property

        Public ReadOnly Property REF2Column() As DataColumn
            Get
                Return Me.m_dcREF2
            End Get
        End Property

        Public ReadOnly Property LINE_COUNTColumn() As DataColumn
            Get
                Return Me.m_dcLINE_COUNT
            End Get
        End Property

        Public ReadOnly Property INVOICE_TYPEColumn() As DataColumn
            Get
                Return Me.m_dcINVOICE_TYPE
            End Get
        End Property

        Public ReadOnly Property INVOICE_STATUSColumn() As DataColumn
            Get
                Return Me.m_dcINVOICE_STATUS
            End Get
        End Property

        Public ReadOnly Property HOURS_STATUSColumn() As DataColumn
            Get
                Return Me.m_dcHOURS_STATUS
            End Get
        End Property

        ''' <summary>
        ''' ENT_DATE and POST_DATE are written by InsertSavedInvoice as DateTime parameters. A Date
        ''' outside the narrower SQL datetime range, such as an uninitialized Date, therefore fails
        ''' on the server.
        ''' </summary>
        Public ReadOnly Property ENT_DATEColumn() As DataColumn
            Get
                Return Me.m_dcENT_DATE
            End Get
        End Property

        Public ReadOnly Property POST_DATEColumn() As DataColumn
            Get
                Return Me.m_dcPOST_DATE
            End Get
        End Property

        Public ReadOnly Property REF_DATEColumn() As DataColumn
            Get
                Return Me.m_dcREF_DATE
            End Get
        End Property

        ''' <summary>
        ''' YEAR and PERIOD are written as SmallInt from Short arguments, so the Short type limits
        ''' their range before any value reaches the server.
        ''' </summary>
        Public ReadOnly Property YEARColumn() As DataColumn
            Get
                Return Me.m_dcYEAR
            End Get
        End Property

        Public ReadOnly Property PERIODColumn() As DataColumn
            Get
                Return Me.m_dcPERIOD
            End Get
        End Property

        Public ReadOnly Property DESCColumn() As DataColumn
            Get
                Return Me.m_dcDESC
            End Get
        End Property

        Public ReadOnly Property DESC2Column() As DataColumn
            Get
                Return Me.m_dcDESC2
            End Get
        End Property

        ''' <summary>
        ''' AMOUNT, BALANCE, COST, SUBTOTAL, SALES_TAX and ROUNDING are the money columns
        ''' InsertSavedInvoice fills, all as Decimal parameters. The other amount and cost columns
        ''' listed here are not part of that insert.
        ''' </summary>
        Public ReadOnly Property AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcAMOUNT
            End Get
        End Property

        Public ReadOnly Property BALANCEColumn() As DataColumn
            Get
                Return Me.m_dcBALANCE
            End Get
        End Property

        Public ReadOnly Property CR_INV_BALANCEColumn() As DataColumn
            Get
                Return Me.m_dcCR_INV_BALANCE
            End Get
        End Property

        Public ReadOnly Property INTERNAL_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcINTERNAL_AMOUNT
            End Get
        End Property

        Public ReadOnly Property WARRANTY_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcWARRANTY_AMOUNT
            End Get
        End Property

        Public ReadOnly Property COSTColumn() As DataColumn
            Get
                Return Me.m_dcCOST
            End Get
        End Property

        Public ReadOnly Property INTERNAL_COSTColumn() As DataColumn
            Get
                Return Me.m_dcINTERNAL_COST
            End Get
        End Property

        Public ReadOnly Property WARRANTY_COSTColumn() As DataColumn
            Get
                Return Me.m_dcWARRANTY_COST
            End Get
        End Property

        Public ReadOnly Property TAX_COSTColumn() As DataColumn
            Get
                Return Me.m_dcTAX_COST
            End Get
        End Property

        Public ReadOnly Property SUBTOTALColumn() As DataColumn
            Get
                Return Me.m_dcSUBTOTAL
            End Get
        End Property

        Public ReadOnly Property FREIGHTColumn() As DataColumn
            Get
                Return Me.m_dcFREIGHT
            End Get
        End Property

        Public ReadOnly Property SALES_TAXColumn() As DataColumn
            Get
                Return Me.m_dcSALES_TAX
            End Get
        End Property

        Public ReadOnly Property ROUNDINGColumn() As DataColumn
            Get
                Return Me.m_dcROUNDING
            End Get
        End Property

        Public ReadOnly Property TAX_DIFFERENCEColumn() As DataColumn
            Get
                Return Me.m_dcTAX_DIFFERENCE
            End Get
        End Property

        Public ReadOnly Property COST_DIFFERENCEColumn() As DataColumn
            Get
                Return Me.m_dcCOST_DIFFERENCE
            End Get
        End Property

        Public ReadOnly Property SETT_DISCOUNTColumn() As DataColumn
            Get
                Return Me.m_dcSETT_DISCOUNT
            End Get
        End Property

        Public ReadOnly Property LAYBY_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcLAYBY_AMOUNT
            End Get
        End Property

        Public ReadOnly Property PARTS_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcPARTS_AMOUNT
            End Get
        End Property

        Public ReadOnly Property PARTS_COSTColumn() As DataColumn
            Get
                Return Me.m_dcPARTS_COST
            End Get
        End Property

        Public ReadOnly Property SERVICE_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcSERVICE_AMOUNT
            End Get
        End Property

        Public ReadOnly Property SERVICE_COSTColumn() As DataColumn
            Get
                Return Me.m_dcSERVICE_COST
            End Get
        End Property

        Public ReadOnly Property JOB_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcJOB_AMOUNT
            End Get
        End Property

        Public ReadOnly Property JOB_COSTColumn() As DataColumn
            Get
                Return Me.m_dcJOB_COST
            End Get
        End Property

        Public ReadOnly Property CONSUM_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcCONSUM_AMOUNT
            End Get
        End Property

        Public ReadOnly Property CONSUM_COSTColumn() As DataColumn
            Get
                Return Me.m_dcCONSUM_COST
            End Get
        End Property

        Public ReadOnly Property SUBLET_AMOUNTColumn() As DataColumn
            Get
                Return Me.m_dcSUBLET_AMOUNT
            End Get
        End Property

        Public ReadOnly Property SUBLET_COSTColumn() As DataColumn
            Get
                Return Me.m_dcSUBLET_COST
            End Get
        End Property

        Public ReadOnly Property SOURCEColumn() As DataColumn
            Get
                Return Me.m_dcSOURCE
            End Get
        End Property

        Public ReadOnly Property TYPEColumn() As DataColumn
            Get
                Return Me.m_dcTYPE
            End Get
        End Property

        Public ReadOnly Property OUTSTANDINGColumn() As DataColumn
            Get
                Return Me.m_dcOUTSTANDING
            End Get
        End Property

        Public ReadOnly Property TAX_NUMBERColumn() As DataColumn
            Get
                Return Me.m_dcTAX_NUMBER
            End Get
        End Property

        Public ReadOnly Property ORDER_NUMBERColumn() As DataColumn
            Get
                Return Me.m_dcORDER_NUMBER
            End Get
        End Property

        Public ReadOnly Property HOURS_WORKEDColumn() As DataColumn
            Get
                Return Me.m_dcHOURS_WORKED
            End Get
        End Property

        Public ReadOnly Property DESPATCH_BYColumn() As DataColumn
            Get
                Return Me.m_dcDESPATCH_BY
            End Get
        End Property

        ''' <summary>
        ''' DEL_NAME through DEL_POSTCODE are all written by InsertSavedInvoice as VarChar
        ''' parameters. DEL_COUNTRY is not written by it.
        ''' </summary>
        Public ReadOnly Property DEL_NAMEColumn() As DataColumn
            Get
                Return Me.m_dcDEL_NAME
            End Get
        End Property

        Public ReadOnly Property DEL_ADDRESS1Column() As DataColumn
            Get
                Return Me.m_dcDEL_ADDRESS1
            End Get
        End Property

        Public ReadOnly Property DEL_ADDRESS2Column() As DataColumn
            Get
                Return Me.m_dcDEL_ADDRESS2
            End Get
        End Property


        ''' <summary>
        ''' The four events are declared with TRANSHRowChangeEventHandler instead of the base
        ''' DataTable's DataRowChangeEventHandler, so subscribers attach handlers of that delegate
        ''' type. They come as -ing/-ed pairs for changes and for deletions.
        ''' </summary>
        Public Event TRANSHRowChanging As TRANSHRowChangeEventHandler

        Public Event TRANSHRowChanged As TRANSHRowChangeEventHandler

        Public Event TRANSHRowDeleting As TRANSHRowChangeEventHandler

        Public Event TRANSHRowDeleted As TRANSHRowChangeEventHandler

    End Class

    ''' <summary>
    ''' Removes every row from TRANSH. The statement has no WHERE clause, so it cannot be limited to
    ''' some rows. It opens and owns a new connection from g_strConnectionString and runs outside
    ''' any transaction, so the delete is final once it succeeds and the caller cannot roll it back.
    ''' Use the transaction overload when the clear must be undone together with other work. An
    ''' empty table is not an error, because the affected-row count is ignored.
    ''' </summary>
    Friend Shared Sub Delete()
        Try
            Dim strSql As String = "DELETE " & _
                                   "FROM [TRANSH]"

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                ' Open is inside the Using block, so if Open fails the connection object is still
                ' disposed before the exception is wrapped below.
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    scCommand.ExecuteNonQuery()
                End Using

                ' Close ends the normal path explicitly. On an exception, the Using block's
                ' Dispose closes the connection instead, so it is not left open either way.
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Any other failure, whether from connecting or from the DELETE itself, becomes an
            ' ApplicationException whose message starts with the method and table name. Its
            ' InnerException keeps the SqlException, so details such as the error number are still
            ' available.
            Throw New ApplicationException("clsDbTRANSH.Delete: Error deleting data from table ""TRANSH"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Uses a connection the caller owns. It must already be open, and it is neither opened nor
    ''' closed here, so the caller can keep running commands on it. No transaction is attached to
    ''' the command, and SqlClient refuses to run such a command while its connection has a pending
    ''' local transaction. Call the three-argument overload in that case.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection)
        Try
            Dim strSql As String = "DELETE " & _
                                   "FROM [TRANSH]"

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSH.Delete: Error deleting data from table ""TRANSH"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Enlists the delete in the caller's transaction. The rows disappear only when the caller
    ''' commits, and they come back if it rolls back. stTransaction must have been started on
    ''' scConnection, and the caller keeps that connection open and closes it.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction)
        Try
            Dim strSql As String = "DELETE " & _
                                   "FROM [TRANSH]"

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSH.Delete: Error deleting data from table ""TRANSH"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Writes one TRANSH row for a saved invoice on the caller's connection and transaction, and
    ''' never commits, rolls back or closes them. Columns missing from the list, such as RECNUM,
    ''' BANK_ID or PARTS_COST, get whatever the table supplies for an omitted column. Only DESC,
    ''' SYNC_TOKEN and SYNC_NEW_REC can be written as NULL. Every other string argument must be
    ''' non-Nothing, because SqlClient does not send a parameter whose Value is Nothing and the
    ''' server reports it as not supplied. An empty string is fine.
    ''' </summary>
    Friend Shared Sub InsertSavedInvoice(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intID As Integer, ByVal intACCOUNT_ID As Integer, ByVal intSALESMAN_ID As Integer, ByVal intCOMPANY_ID As Integer, ByVal intBRANCH_ID As Integer, ByVal intMESSAGES_ID As Integer, ByVal strREF1 As String, ByVal strREF2 As String, ByVal shtLINE_COUNT As Short, ByVal strINVOICE_TYPE As String, ByVal shtINVOICE_STATUS As Short, ByVal shtHOURS_STATUS As Short, ByVal dtENT_DATE As Date, ByVal dtPOST_DATE As Date, ByVal shtYEAR As Short, ByVal shtPERIOD As Short, ByVal strDESC As String, ByVal strDESC2 As String, ByVal decAMOUNT As Decimal, ByVal decBALANCE As Decimal, ByVal decCOST As Decimal, ByVal decSUBTOTAL As Decimal, ByVal decSALES_TAX As Decimal, ByVal decROUNDING As Decimal, ByVal strSOURCE As String, ByVal strTYPE As String, ByVal strOUTSTANDING As String, ByVal strORDER_NUMBER As String, ByVal strDESPATCH_BY As String, ByVal strDEL_NAME As String, ByVal strDEL_ADDRESS1 As String, ByVal strDEL_ADDRESS2 As String, ByVal strDEL_SUBURB As String, ByVal strDEL_STATE As String, ByVal strDEL_POSTCODE As String, ByVal shtCREDIT_PERIOD As Short, ByVal strJOB_STATUS As String, ByVal intPOSITION As Integer, ByVal dtCREATED_TS As Date, ByVal intSYNC_TOKEN As System.Nullable(Of Integer), ByVal intSYNC_NEW_REC As System.Nullable(Of Integer))
        Try
            ' The column list and the VALUES list are matched by position. A column added to one
            ' list must go at the same place in the other, and a matching parameter must be added
            ' below. The extra spaces inside the string make no difference to the SQL.
            Dim strSql As String = "INSERT INTO [TRANSH] (" & _
                                    "[ID]" & _
                                    ", [ACCOUNT_ID]" & _
                                    ", [SALESMAN_ID]" & _
                                    ", [COMPANY_ID]" & _
                                    ", [BRANCH_ID]" & _
                                    ", [MESSAGES_ID]" & _
                                    ", [REF1]" & _
                                    ", [REF2]" & _
                                    ", [LINE_COUNT]" & _
                                    ", [INVOICE_TYPE]" & _
                                    ", [INVOICE_STATUS]" & _
                                    ", [HOURS_STATUS]" & _
                                    ", [ENT_DATE]" & _
                                    ", [POST_DATE] " & _
                                    ", [YEAR]" & _
                                    ", [PERIOD]" & _
                                    ", [DESC]" & _
                                    ", [DESC2]" & _
                                    ", [AMOUNT]" & _
                                    ", [BALANCE]" & _
                                    ", [COST]" & _
                                    ", [SUBTOTAL]" & _
                                    ", [SALES_TAX]" & _
                                    ", [ROUNDING]" & _
                                    ", [SOURCE]" & _
                                    ", [TYPE]" & _
                                    ", [OUTSTANDING]" & _
                                    ", [ORDER_NUMBER] " & _
                                    ", [DESPATCH_BY]" & _
                                    ", [DEL_NAME]" & _
                                    ", [DEL_ADDRESS1]" & _
                                    ", [DEL_ADDRESS2]" & _
                                    ", [DEL_SUBURB]" & _
                                    ", [DEL_STATE]" & _
                                    ", [DEL_POSTCODE]" & _
                                    ", [CREDIT_PERIOD]" & _
                                    ", [JOB_STATUS]" & _
                                    ", [POSITION]" & _
                                    ", [CREATED_TS]" & _
                                    ", [SYNC_TOKEN]" & _
                                    ", [SYNC_NEW_REC]" & _
                                    ")  " & _
                                    "VALUES ( " & _
                                    "@ID" & _
                                    ", @ACCOUNT_ID" & _
                                    ", @SALESMAN_ID" & _
                                    ", @COMPANY_ID" & _
                                    ", @BRANCH_ID" & _
                                    ", @MESSAGES_ID" & _
                                    ", @REF1" & _
                                    ", @REF2" & _
                                    ", @LINE_COUNT" & _
                                    ", @INVOICE_TYPE" & _
                                    ", @INVOICE_STATUS" & _
                                    ", @HOURS_STATUS" & _
                                    ", @ENT_DATE" & _
                                    ", @POST_DATE" & _
                                    ", @YEAR" & _
                                    ", @PERIOD" & _
                                    ", @DESC" & _
                                    ", @DESC2 " & _
                                    ", @AMOUNT" & _
                                    ", @BALANCE" & _
                                    ", @COST" & _
                                    ", @SUBTOTAL" & _
                                    ", @SALES_TAX" & _
                                    ", @ROUNDING" & _
                                    ", @SOURCE" & _
                                    ", @TYPE" & _
                                    ", @OUTSTANDING" & _
                                    ", @ORDER_NUMBER" & _
                                    ", @DESPATCH_BY" & _
                                    ", @DEL_NAME" & _
                                    ", @DEL_ADDRESS1" & _
                                    ", @DEL_ADDRESS2" & _
                                    ", @DEL_SUBURB" & _
                                    ", @DEL_STATE" & _
                                    ", @DEL_POSTCODE " & _
                                    " " & _
                                    ", @CREDIT_PERIOD" & _
                                    ", @JOB_STATUS" & _
                                    ", @POSITION" & _
                                    ", @CREATED_TS" & _
                                    ", @SYNC_TOKEN" & _
                                    ", @SYNC_NEW_REC" & _
                                    ")"

            ' Parameters are added without sizes, and Decimal ones without precision or scale, so
            ' SqlClient derives these from each value. For example, a REF1 of "INV-7" is sent as a
            ' five-character VarChar and 12.345 as a decimal with scale 3. Conversion to each
            ' column's declared type then happens on the server.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@ACCOUNT_ID", SqlDbType.Int).Value = intACCOUNT_ID
                scCommand.Parameters.Add("@SALESMAN_ID", SqlDbType.Int).Value = intSALESMAN_ID
                scCommand.Parameters.Add("@COMPANY_ID", SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@MESSAGES_ID", SqlDbType.Int).Value = intMESSAGES_ID
                scCommand.Parameters.Add("@REF1", SqlDbType.VarChar).Value = strREF1
                scCommand.Parameters.Add("@REF2", SqlDbType.VarChar).Value = strREF2
                scCommand.Parameters.Add("@LINE_COUNT", SqlDbType.SmallInt).Value = shtLINE_COUNT
                scCommand.Parameters.Add("@INVOICE_TYPE", SqlDbType.Char).Value = strINVOICE_TYPE
                scCommand.Parameters.Add("@INVOICE_STATUS", SqlDbType.SmallInt).Value = shtINVOICE_STATUS
                scCommand.Parameters.Add("@HOURS_STATUS", SqlDbType.SmallInt).Value = shtHOURS_STATUS
                scCommand.Parameters.Add("@ENT_DATE", SqlDbType.DateTime).Value = dtENT_DATE
                scCommand.Parameters.Add("@POST_DATE", SqlDbType.DateTime).Value = dtPOST_DATE
                scCommand.Parameters.Add("@YEAR", SqlDbType.SmallInt).Value = shtYEAR
                scCommand.Parameters.Add("@PERIOD", SqlDbType.SmallInt).Value = shtPERIOD
                ' DESC is the only string argument with a Nothing check. Nothing becomes
                ' DBNull.Value and is stored as NULL, while an empty string is stored as an empty
                ' string.
                If strDESC Is Nothing Then
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@DESC", SqlDbType.VarChar).Value = strDESC
                End If
                ' DESC2 here, and INVOICE_TYPE, OUTSTANDING and JOB_STATUS elsewhere in this list,
                ' are sent as fixed-length Char instead of VarChar. With no size given, their
                ' length still comes from the value.
                scCommand.Parameters.Add("@DESC2", SqlDbType.Char).Value = strDESC2
                scCommand.Parameters.Add("@AMOUNT", SqlDbType.Decimal).Value = decAMOUNT
                scCommand.Parameters.Add("@BALANCE", SqlDbType.Decimal).Value = decBALANCE
                scCommand.Parameters.Add("@COST", SqlDbType.Decimal).Value = decCOST
                scCommand.Parameters.Add("@SUBTOTAL", SqlDbType.Decimal).Value = decSUBTOTAL
                scCommand.Parameters.Add("@SALES_TAX", SqlDbType.Decimal).Value = decSALES_TAX
                scCommand.Parameters.Add("@ROUNDING", SqlDbType.Decimal).Value = decROUNDING
                scCommand.Parameters.Add("@SOURCE", SqlDbType.VarChar).Value = strSOURCE
                scCommand.Parameters.Add("@TYPE", SqlDbType.VarChar).Value = strTYPE
                scCommand.Parameters.Add("@OUTSTANDING", SqlDbType.Char).Value = strOUTSTANDING
                scCommand.Parameters.Add("@ORDER_NUMBER", SqlDbType.VarChar).Value = strORDER_NUMBER
                scCommand.Parameters.Add("@DESPATCH_BY", SqlDbType.VarChar).Value = strDESPATCH_BY
                scCommand.Parameters.Add("@DEL_NAME", SqlDbType.VarChar).Value = strDEL_NAME
                scCommand.Parameters.Add("@DEL_ADDRESS1", SqlDbType.VarChar).Value = strDEL_ADDRESS1
                scCommand.Parameters.Add("@DEL_ADDRESS2", SqlDbType.VarChar).Value = strDEL_ADDRESS2
                scCommand.Parameters.Add("@DEL_SUBURB", SqlDbType.VarChar).Value = strDEL_SUBURB
                scCommand.Parameters.Add("@DEL_STATE", SqlDbType.VarChar).Value = strDEL_STATE
                scCommand.Parameters.Add("@DEL_POSTCODE", SqlDbType.VarChar).Value = strDEL_POSTCODE
                scCommand.Parameters.Add("@CREDIT_PERIOD", SqlDbType.SmallInt).Value = shtCREDIT_PERIOD
                scCommand.Parameters.Add("@JOB_STATUS", SqlDbType.Char).Value = strJOB_STATUS
                scCommand.Parameters.Add("@POSITION", SqlDbType.Int).Value = intPOSITION
                scCommand.Parameters.Add("@CREATED_TS", SqlDbType.DateTime).Value = dtCREATED_TS
                ' A Nullable without a value is replaced by DBNull.Value. Assigning it directly
                ' would box to Nothing, which SqlClient treats as an unsupplied parameter, not as
                ' NULL. When a value is present, the Integer inside is boxed and sent.
                If Not intSYNC_TOKEN.HasValue Then
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SYNC_TOKEN", SqlDbType.Int).Value = intSYNC_TOKEN
                End If
                If Not intSYNC_NEW_REC.HasValue Then
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SYNC_NEW_REC", SqlDbType.Int).Value = intSYNC_NEW_REC
                End If
                ' The affected-row count is ignored. A violation of any constraint the table
                ' defines surfaces as a SqlException and is wrapped below.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' The message prefix reads clsDbTRANSH.Insert, not the method's own name, so that is
            ' the text to search for in logged errors.
            Throw New ApplicationException("clsDbTRANSH.Insert: Error inserting record to table ""TRANSH"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub UpdateSavedInvoice(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intID As Integer, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim strSql As String
        Dim astrColumnEqualsParameter As New List(Of String)

        Try
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The check runs before any SQL is built, so one badly named parameter stops the
                ' whole update and nothing is sent. This exception is itself caught below and
                ' wrapped again, so the final message carries both texts.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' TrimStart removes every leading @. The square brackets let column names that are
                ' also SQL keywords, such as DESC, be used as they are.
                astrColumnEqualsParameter.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            ' Generate the update SQL based on the parameters passed
            strSql = "UPDATE " & _
                     "[TRANSH] " & _
                     "SET " & _
                     Join(astrColumnEqualsParameter.ToArray, ", ") & _
                     " WHERE ID=@ID"

            ' This runs in the caller's transaction, so it is rolled back with the rest of it.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' SqlClient binds parameters by name, so adding @ID before the caller's parameters
                ' does not have to match its place at the end of the statement.
                scCommand.Parameters.Add("@ID", SqlDbType.Int).Value = intID
                ' AddRange adds the caller's own parameter objects to this command. A SqlParameter
                ' already held by another command's collection is rejected, so each call needs new
                ' parameter objects instead of ones passed before.
                scCommand.Parameters.AddRange(aspParams)

                ' The affected-row count is discarded. An intID that matches no row therefore
                ' completes without error and changes nothing.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Every failure, including the name check above and errors from the server, leaves
            ' here as one ApplicationException with the original kept as InnerException.
            Throw New ApplicationException("clsDbTRANSH.UpdateSavedInvoice: Error updating record in table ""TRANSH"": " & ex.Message, ex)
        End Try
    End Sub

End Class
