' Reads and clears rows of the BRANCH table through ADO.NET, and defines a typed in-memory table
' for those rows. GetRecord and GetRecordLike each build a SELECT of 22 listed columns. They turn
' every SqlParameter's name into a column filter, join the filters with AND, bind the same
' parameters to the command, and fill a new clsDsBRANCH under the table name "BRANCH". The Delete
' overloads and the two list functions either open their own connection from g_strConnectionString
' or run on a connection, and optionally a transaction, that the caller supplies. The nested
' clsDtBRANCH builds its columns in InitClass when newly constructed, and re-binds its cached
' column fields through InitVars after deserialization or cloning.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbBRANCH

    ''' <summary>
    ''' Retrieves records from table BRANCH based on the given criteria.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to database</param>
    ''' <param name="stTransaction">SqlTransction If necessary transaction for the operation, else null</param>
    ''' <param name="aspParams">SqlParameter() - series of parameters that constitute the where
    ''' component of the SQL statement. Each Parameter object must be of the form:
    ''' New SqlParameter("@ColumnName", SqlTypeValue)</param>
    ''' <returns> Dataset clsDsBRANCH</returns>
    ''' <remarks>Records are joined together with the AND operator.
    ''' All criteria are compared using the equal '=' operator.
    ''' </remarks>
    Friend Shared Function GetRecord( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDsBRANCH

        ' The Try also covers the SQL building, so the missing-'@' ApplicationException thrown in
        ' the loop is caught by the general handler below and wrapped again. The caller then sees
        ' an outer ApplicationException whose InnerException carries the original message.
        Try

            Dim strSQL As String
            Dim lstWhere As New List(Of String)
            Dim objParam As SqlParameter
            ' The columns are listed explicitly and in the same order that clsDtBRANCH.InitClass
            ' defines them. A new column has to be added to this list, to GetRecordLike's list, to
            ' InitClass, to InitVars and to AddBRANCHRow in the same position.
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[ID], " & _
                        "[DESC], " & _
                        "[COMPANY_NAME], " & _
                        "[TRADING_NAME], " & _
                        "[ADDRESS1], " & _
                        "[ADDRESS2], " & _
                        "[SUBURB], " & _
                        "[STATE], " & _
                        "[POSTCODE], " & _
                        "[PHONE], " & _
                        "[FAX], " & _
                        "[EMAIL], " & _
                        "[WEB], " & _
                        "[ACN], " & _
                        "[DEALER_LICENCE], " & _
                        "[ABN], " & _
                        "[LOGO], " & _
                        "[MBR_NUMBER], " & _
                        "[BGLOGO], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [BRANCH]"

            ' Each parameter becomes one equality test whose column name is the parameter name
            ' without its '@'. For example, New SqlParameter("@ID", 5) yields "[ID] = @ID". An
            ' empty ParamArray skips the loop entirely.
            For Each objParam In aspParams
                ' Ensure parameter name begins with '@' symbol.
                If Not objParam.ParameterName.StartsWith("@") Then
                    ' The parameter name is written verbatim into the SQL text as the placeholder,
                    ' so it has to be a T-SQL variable name starting with '@' for the bound value
                    ' to match it.
                    Throw New ApplicationException( _
                                "Parameter name missing leading '@'. Parameter: " & _
                                objParam.ParameterName)
                End If

                ' Trim("@"c) removes '@' characters from both ends, so "@ID" becomes "ID". The
                ' bracketed result has to name a real BRANCH column; otherwise the query fails
                ' when executed and the error is wrapped by the handler below.
                lstWhere.Add( _
                    "[" & objParam.ParameterName.Trim("@"c) & "] = " & _
                    objParam.ParameterName)
            Next

            ' With no parameters no WHERE clause is added and every row of BRANCH is returned.
            ' With @ID and @DESC the clause becomes " WHERE [ID] = @ID AND [DESC] = @DESC".
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' stTransaction may be Nothing when no transaction is wanted. If it is given,
            ' scConnection must be the open connection that owns it, because SqlClient rejects a
            ' command whose transaction belongs to a different connection.
            Using cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The values reach the server as bound parameters matched by name to the
                ' placeholders built above; only the column names are concatenated into the text.
                cmCommand.Parameters.AddRange(aspParams)

                Using adCommand As New SqlDataAdapter(cmCommand)
                    ' Assigning to the function name sets the return value. Each call creates a
                    ' fresh clsDsBRANCH, and Fill loads the result rows into its table named
                    ' "BRANCH".
                    GetRecord = New clsDsBRANCH
                    adCommand.Fill(GetRecord, "BRANCH")
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so it is not reported as a data-access error
            ' by the general handler below.
            Throw

        Catch ex As Exception
            ' Any other failure, whether a bad parameter name, a connection problem or an SQL
            ' error, becomes an ApplicationException. Its message starts with the method and table
            ' name, and the original exception is kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & _
                    ex.Message, _
                    ex)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves records from table BRANCH based on the given criteria. The Like operator
    ''' is used to compare String parameters while the '=' operator is used to compare other
    ''' parameters (in order to allow inclusion of non-text columns).
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to database</param>
    ''' <param name="stTransaction">SqlTransction If necessary transaction for the operation, else null</param>
    ''' <param name="aspParams">SqlParameters() - series of parameters that constitute the where
    ''' component of the SQL statement. Each Parameter object must be of the form:
    ''' New SqlParameter("@ColumnName", SqlTypeValue). To include wildcards in the values
    ''' specify the percent '%' character in the value being passed as the parameter value,
    ''' for example New SqlParameter("@ColumnName", "%SearchText%")</param>
    ''' <returns> DataSet clsDsBRANCH</returns>
    ''' <remarks>Records are joined together with the AND operator.</remarks>
    Friend Shared Function GetRecordLike( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDsBRANCH

        ' Follows the same flow as GetRecord; only the choice of comparison operator for each
        ' filter differs.
        Try

            Dim strSQL As String
            Dim lstWhere As New List(Of String)
            Dim objParam As SqlParameter
            strSQL = "SELECT " & _
                        "[RECNUM], " & _
                        "[ID], " & _
                        "[DESC], " & _
                        "[COMPANY_NAME], " & _
                        "[TRADING_NAME], " & _
                        "[ADDRESS1], " & _
                        "[ADDRESS2], " & _
                        "[SUBURB], " & _
                        "[STATE], " & _
                        "[POSTCODE], " & _
                        "[PHONE], " & _
                        "[FAX], " & _
                        "[EMAIL], " & _
                        "[WEB], " & _
                        "[ACN], " & _
                        "[DEALER_LICENCE], " & _
                        "[ABN], " & _
                        "[LOGO], " & _
                        "[MBR_NUMBER], " & _
                        "[BGLOGO], " & _
                        "[SYNC_TOKEN], " & _
                        "[SYNC_NEW_REC] " & _
                    "FROM [BRANCH]"

            For Each objParam In aspParams

                ' Ensure parameter name begins with '@' symbol.
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                                "Parameter name missing leading '@'. Parameter: " & _
                                objParam.ParameterName)
                End If

                ' The operator is chosen from the runtime type of the parameter's Value, not from
                ' its SqlDbType. A String value gets LIKE, so "%Main%" matches any text containing
                ' Main, while an Integer such as 3 gets '='. A Value of Nothing or DBNull is not a
                ' String and so takes the '=' branch. For example, @DESC "%Main%" plus @ID 3 gives
                ' "[DESC] LIKE @DESC AND [ID] = @ID".
                If TypeOf objParam.Value Is String Then
                    ' Under LIKE, SQL Server also treats '_' and '[' as pattern characters, so a
                    ' search value containing them matches more loosely than the literal text. A
                    ' value with no pattern characters behaves like an equality test.
                    lstWhere.Add( _
                        "[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        objParam.ParameterName)
                Else
                    lstWhere.Add( _
                        "[" & objParam.ParameterName.Trim("@"c) & "] = " & _
                        objParam.ParameterName)
                End If

            Next

            ' The filters are joined exactly as in GetRecord, and with no parameters all rows come
            ' back.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' As in GetRecord, the caller's SqlParameter objects themselves are added to this
                ' command's collection.
                cmCommand.Parameters.AddRange(aspParams)

                Using adCommand As New SqlDataAdapter(cmCommand)
                    GetRecordLike = New clsDsBRANCH
                    adCommand.Fill(GetRecordLike, "BRANCH")
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Every failure other than a thread abort is wrapped here, including the missing-'@'
            ' exception raised above.
            Throw New ApplicationException( _
                    "clsDbBRANCH.GetRecord: Error retrieving data from table ""BRANCH"": " & _
                    ex.Message, _
                    ex)

        End Try

    End Function

    ''' <summary>
    ''' Deletes all records from table BRANCH.
    ''' </summary>
    ''' <remarks>Opens and closes database connection g_strConnectionString</remarks>
    Friend Shared Sub Delete()

        Try

            ' The statement has no WHERE clause, so every row of BRANCH is removed and no filter
            ' can be passed.
            Dim strSQL As String = "DELETE FROM [BRANCH]"

            ' This overload owns its connection: it is opened here from g_strConnectionString, and
            ' the Using disposes it even if ExecuteNonQuery throws, so the Close below runs only
            ' on success. The delete uses no transaction, so it takes effect on its own and cannot
            ' be rolled back together with the caller's other work.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using cmCommand As New SqlCommand(strSQL, scConnection)
                    ' The row count that ExecuteNonQuery returns is discarded, so callers cannot
                    ' tell how many rows were removed.
                    cmCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbBRANCH.Delete: Error deleting data from table ""BRANCH"": " & _
                    ex.Message, _
                    ex)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes all records from table BRANCH.
    ''' </summary>
    ''' <remarks>Uses given database connection scConnection</remarks>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection)

        Try

            ' The caller owns scConnection. It must already be open, because ExecuteNonQuery does
            ' not open it, and it is left open afterwards.
            Dim strSQL As String = "DELETE FROM [BRANCH]"

            ' No transaction is set on this command. If scConnection has a pending local
            ' transaction, SqlClient refuses to run the command, and the overload that takes
            ' stTransaction has to be used instead.
            Using cmCommand As New SqlCommand(strSQL, scConnection)
                cmCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbBRANCH.Delete: Error deleting data from table ""BRANCH"": " & _
                    ex.Message, _
                    ex)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes all records from table BRANCH.
    ''' </summary>
    ''' <remarks>Uses given database connection scConnection, and given transaction</remarks>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction)

        Try

            ' Enlisting the command in stTransaction makes the delete part of the caller's unit of
            ' work. It is undone if the caller rolls back; committing and closing stay with the
            ' caller.
            Dim strSQL As String = "DELETE FROM [BRANCH]"

            Using cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                cmCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbBRANCH.Delete: Error deleting data from table ""BRANCH"": " & _
                    ex.Message, _
                    ex)

        End Try

    End Sub

    ''' <summary>
    ''' Gets list of branches defined in BRANCH table.
    ''' </summary>
    ''' <remarks>Opens database connection g_strConnectionString</remarks>
    Friend Shared Function GetBranches() As DataTable
        Try
            ' Only ID and DESC are read, from every row, with no filter and no ORDER BY, so the
            ' row order is whatever the server returns.
            Dim strSQL As String = "SELECT [ID], [DESC] FROM [BRANCH]"
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using cmCommand As New SqlCommand(strSQL, scConnection)
                    Using adCommand As New SqlDataAdapter(cmCommand)
                        ' The result is a plain DataTable named "BRANCH", not a clsDtBRANCH. Fill
                        ' creates its columns from the result set, so the AllowDBNull settings of
                        ' InitClass do not apply to it.
                        GetBranches = New DataTable("BRANCH")
                        adCommand.Fill(GetBranches)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Exception
            ' This handler catches every Exception type, with no separate ThreadAbortException
            ' clause, and wraps it with the original as InnerException.
            Throw New ApplicationException( _
                    "clsDbBRANCH.GetBranches: Error retrieving data from table ""BRANCH"": " & _
                    ex.Message, _
                    ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets lookup list of branches.
    ''' </summary>
    ''' <returns>DataTable</returns>
    Friend Shared Function GetBranchesLookupList() As DataTable
        Try
            ' Returns the same unfiltered, unordered rows as GetBranches, with COMPANY_NAME and
            ' TRADING_NAME added for display alongside ID and DESC.
            Dim strSQL As String = "SELECT [ID], [DESC], [COMPANY_NAME], [TRADING_NAME] FROM [BRANCH]"
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using cmCommand As New SqlCommand(strSQL, scConnection)
                    Using adCommand As New SqlDataAdapter(cmCommand)
                        ' A plain DataTable whose columns Fill creates from the four selected
                        ' fields.
                        GetBranchesLookupList = New DataTable("BRANCH")
                        adCommand.Fill(GetBranchesLookupList)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbBRANCH.GetBranches: Error retrieving data from table ""BRANCH"": " & _
                    ex.Message, _
                    ex)
        End Try
    End Function

    Partial Friend Class clsDtBRANCH
        Inherits TypedTableBase(Of clsDrBRANCH)

        ''' <summary>
        ''' These fields cache the table's column objects. InitClass sets them on new tables,
        ''' InitVars sets them after deserialization or Clone, and the *Column properties read them.
        ''' After the New(table) constructor they remain Nothing until InitVars runs.
        ''' </summary>
        Private m_dcRECNUM As DataColumn
        Private m_dcID As DataColumn
        Private m_dcDESC As DataColumn
        Private m_dcCOMPANY_NAME As DataColumn
        Private m_dcTRADING_NAME As DataColumn
        Private m_dcADDRESS1 As DataColumn
        Private m_dcADDRESS2 As DataColumn
        Private m_dcSUBURB As DataColumn
        Private m_dcSTATE As DataColumn
        Private m_dcPOSTCODE As DataColumn
        Private m_dcPHONE As DataColumn
        Private m_dcFAX As DataColumn
        Private m_dcEMAIL As DataColumn
        Private m_dcWEB As DataColumn
        Private m_dcACN As DataColumn
        Private m_dcDEALER_LICENCE As DataColumn
        Private m_dcABN As DataColumn
        Private m_dcLOGO As DataColumn
        Private m_dcMBR_NUMBER As DataColumn
        Private m_dcBGLOGO As DataColumn
        Private m_dcSYNC_TOKEN As DataColumn
        Private m_dcSYNC_NEW_REC As DataColumn

        Public Sub New()
            MyBase.New()

            TableName = "BRANCH"
            ' Initialize all sub-elements. If not initialized here, variables have
            ' a value of Nothing until the table is filled, only initializing sub-elements
            ' prevents deserialization of partially filled table from causing NullReferenceExceptions.
            Me.BeginInit()
            ' InitClass adds the 22 columns and must run only once per table, because adding a
            ' second column with an existing name makes the DataColumnCollection throw.
            InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Constructor used for deserialization and table cloning.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            ' Copies the table-level settings but no columns or rows. CaseSensitive, Locale and
            ' Namespace are copied only when they differ from the source's DataSet, since a table
            ' otherwise inherits those values from the DataSet it joins. The source table must
            ' belong to a DataSet, because its DataSet's settings are read for these comparisons.
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New( _
                 ByVal info As Runtime.Serialization.SerializationInfo, _
                 ByVal context As Runtime.Serialization.StreamingContext _
             )
            ' The base constructor rebuilds the columns and rows from the serialized data.
            ' InitVars then binds the cached fields by name; InitClass is not called here because
            ' it would add duplicate columns.
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Like every *Column property below, this returns the cached field with no lookup, so it
        ''' yields Nothing if neither InitClass nor InitVars has run.
        ''' </summary>
        Public ReadOnly Property RECNUMColumn() As DataColumn
            Get
                Return m_dcRECNUM
            End Get
        End Property

        Public ReadOnly Property IDColumn() As DataColumn
            Get
                Return m_dcID
            End Get
        End Property

        Public ReadOnly Property DESCColumn() As DataColumn
            Get
                Return m_dcDESC
            End Get
        End Property

        Public ReadOnly Property COMPANY_NAMEColumn() As DataColumn
            Get
                Return m_dcCOMPANY_NAME
            End Get
        End Property

        Public ReadOnly Property TRADING_NAMEColumn() As DataColumn
            Get
                Return m_dcTRADING_NAME
            End Get
        End Property

        Public ReadOnly Property ADDRESS1Column() As DataColumn
            Get
                Return m_dcADDRESS1
            End Get
        End Property

        Public ReadOnly Property ADDRESS2Column() As DataColumn
            Get
                Return m_dcADDRESS2
            End Get
        End Property

        Public ReadOnly Property SUBURBColumn() As DataColumn
            Get
                Return m_dcSUBURB
            End Get
        End Property

        Public ReadOnly Property STATEColumn() As DataColumn
            Get
                Return m_dcSTATE
            End Get
        End Property

        Public ReadOnly Property POSTCODEColumn() As DataColumn
            Get
                Return m_dcPOSTCODE
            End Get
        End Property

        Public ReadOnly Property PHONEColumn() As DataColumn
            Get
                Return m_dcPHONE
            End Get
        End Property

        Public ReadOnly Property FAXColumn() As DataColumn
            Get
                Return m_dcFAX
            End Get
        End Property

        Public ReadOnly Property EMAILColumn() As DataColumn
            Get
                Return m_dcEMAIL
            End Get
        End Property

        Public ReadOnly Property WEBColumn() As DataColumn
            Get
                Return m_dcWEB
            End Get
        End Property

        Public ReadOnly Property ACNColumn() As DataColumn
            Get
                Return m_dcACN
            End Get
        End Property

        Public ReadOnly Property DEALER_LICENCEColumn() As DataColumn
            Get
                Return m_dcDEALER_LICENCE
            End Get
        End Property

        Public ReadOnly Property ABNColumn() As DataColumn
            Get
                Return m_dcABN
            End Get
        End Property

        Public ReadOnly Property LOGOColumn() As DataColumn
            Get
                Return m_dcLOGO
            End Get
        End Property

        Public ReadOnly Property MBR_NUMBERColumn() As DataColumn
            Get
                Return m_dcMBR_NUMBER
            End Get
        End Property

        Public ReadOnly Property BGLOGOColumn() As DataColumn
            Get
                Return m_dcBGLOGO
            End Get
        End Property

        Public ReadOnly Property SYNC_TOKENColumn() As DataColumn
            Get
                Return m_dcSYNC_TOKEN
            End Get
        End Property

        Public ReadOnly Property SYNC_NEW_RECColumn() As DataColumn
            Get
                Return m_dcSYNC_NEW_REC
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                ' Counts every row in Rows, deleted-state rows included, because it reads
                ' Rows.Count directly.
                Return Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrBRANCH
            Get
                ' The cast relies on every row in Rows being a clsDrBRANCH. An index outside 0 to
                ' Count - 1 makes the Rows indexer throw.
                Return CType(Me.Rows(index), clsDrBRANCH)
            End Get
        End Property

        Public Event BRANCHRowChanging As BRANCHRowChangeEventHandler

        Public Event BRANCHRowChanged As BRANCHRowChangeEventHandler

        Public Event BRANCHRowDeleting As BRANCHRowChangeEventHandler

        Public Event BRANCHRowDeleted As BRANCHRowChangeEventHandler

        Public Overloads Sub AddBRANCHRow(ByVal row As clsDrBRANCH)
            ' The row has to be created by this table, for example through NewBRANCHRow. Rows.Add
            ' rejects a row that already belongs to a table.
            Rows.Add(row)
        End Sub

        Public Overloads Function AddBRANCHRow( _
                    ByVal RECNUM As Integer, _
                    ByVal ID As Integer, _
                    ByVal [DESC] As String, _
                    ByVal COMPANY_NAME As String, _
                    ByVal TRADING_NAME As String, _
                    ByVal ADDRESS1 As String, _
                    ByVal ADDRESS2 As String, _
                    ByVal SUBURB As String, _
                    ByVal STATE As String, _
                    ByVal POSTCODE As String, _
                    ByVal PHONE As String, _
                    ByVal FAX As String, _
                    ByVal EMAIL As String, _
                    ByVal WEB As String, _
                    ByVal ACN As String, _
                    ByVal DEALER_LICENCE As String, _
                    ByVal ABN As String, _
                    ByVal LOGO As String, _
                    ByVal MBR_NUMBER As String, _
                    ByVal BGLOGO As String, _
                    ByVal SYNC_TOKEN As Integer, _
                    ByVal SYNC_NEW_REC As Integer _
                ) As clsDrBRANCH
            ' NewRow gives a detached row that already has this table's 22 columns, so ItemArray
            ' can fill all of them at once.
            Dim dr As clsDrBRANCH = CType(NewRow(), clsDrBRANCH)
            Dim aryCols() As Object
            aryCols = New Object() { _
                    RECNUM, _
                    ID, _
                    [DESC], _
                    COMPANY_NAME, _
                    TRADING_NAME, _
                    ADDRESS1, _
                    ADDRESS2, _
                    SUBURB, _
                    STATE, _
                    POSTCODE, _
                    PHONE, _
                    FAX, _
                    EMAIL, _
                    WEB, _
                    ACN, _
                    DEALER_LICENCE, _
                    ABN, _
                    LOGO, _
                    MBR_NUMBER, _
                    BGLOGO, _
                    SYNC_TOKEN, _
                    SYNC_NEW_REC _
                }
            ' ItemArray assigns by position, so aryCols must follow the column order of InitClass,
            ' with RECNUM first and SYNC_NEW_REC last. Because SYNC_TOKEN and SYNC_NEW_REC are
            ' passed as Integer, this overload always stores a number in them, even though those
            ' columns accept DBNull.
            dr.ItemArray = aryCols
            ' Only after this Add does the row appear in Rows and count toward Count.
            Rows.Add(dr)
            Return dr
        End Function

        Public Overrides Function Clone() As DataTable
            ' The base Clone creates the copy through CreateInstance and copies the schema.
            ' InitVars then re-binds the clone's fields by name to the columns actually present in
            ' the clone.
            Dim cln As clsDtBRANCH = CType(MyBase.Clone(), clsDtBRANCH)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            ' DataTable calls this when it needs a new instance, for example during Clone, so the
            ' copy is a clsDtBRANCH and the CType in Clone succeeds.
            Return New clsDtBRANCH()
        End Function

        ''' <summary>
        ''' Each lookup is by name through the DataColumnCollection string indexer, which returns
        ''' Nothing rather than throwing when no column has that name. The names must therefore
        ''' match those created in InitClass exactly.
        ''' </summary>
        Friend Sub InitVars()
            m_dcRECNUM = Columns("RECNUM")
            m_dcID = Columns("ID")
            m_dcDESC = Columns("DESC")
            m_dcCOMPANY_NAME = Columns("COMPANY_NAME")
            m_dcTRADING_NAME = Columns("TRADING_NAME")
            m_dcADDRESS1 = Columns("ADDRESS1")
            m_dcADDRESS2 = Columns("ADDRESS2")
            m_dcSUBURB = Columns("SUBURB")
            m_dcSTATE = Columns("STATE")
            m_dcPOSTCODE = Columns("POSTCODE")
            m_dcPHONE = Columns("PHONE")
            m_dcFAX = Columns("FAX")
            m_dcEMAIL = Columns("EMAIL")
            m_dcWEB = Columns("WEB")
            m_dcACN = Columns("ACN")
            m_dcDEALER_LICENCE = Columns("DEALER_LICENCE")
            m_dcABN = Columns("ABN")
            m_dcLOGO = Columns("LOGO")
            m_dcMBR_NUMBER = Columns("MBR_NUMBER")
            m_dcBGLOGO = Columns("BGLOGO")
            m_dcSYNC_TOKEN = Columns("SYNC_TOKEN")
            m_dcSYNC_NEW_REC = Columns("SYNC_NEW_REC")

        End Sub

        Private Sub InitClass()
            ' Columns are added in the same order as the SELECT lists and the AddBRANCHRow
            ' parameters. RECNUM, ID, SYNC_TOKEN and SYNC_NEW_REC are Integer and the rest are
            ' String. Every column except ACN, SYNC_TOKEN and SYNC_NEW_REC disallows DBNull, so a
            ' NULL in any other column is rejected by this table.
            m_dcRECNUM = New DataColumn("RECNUM", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcRECNUM.AllowDBNull = False
            Columns.Add(m_dcRECNUM)
            m_dcID = New DataColumn("ID", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcID.AllowDBNull = False
            Columns.Add(m_dcID)

            m_dcDESC = New DataColumn("DESC", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcDESC.AllowDBNull = False
            Columns.Add(m_dcDESC)

            m_dcCOMPANY_NAME = New DataColumn("COMPANY_NAME", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcCOMPANY_NAME.AllowDBNull = False
            Columns.Add(m_dcCOMPANY_NAME)

            m_dcTRADING_NAME = New DataColumn("TRADING_NAME", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcTRADING_NAME.AllowDBNull = False
            Columns.Add(m_dcTRADING_NAME)

            m_dcADDRESS1 = New DataColumn("ADDRESS1", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcADDRESS1.AllowDBNull = False
            Columns.Add(m_dcADDRESS1)

            m_dcADDRESS2 = New DataColumn("ADDRESS2", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcADDRESS2.AllowDBNull = False
            Columns.Add(m_dcADDRESS2)

            m_dcSUBURB = New DataColumn("SUBURB", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcSUBURB.AllowDBNull = False
            Columns.Add(m_dcSUBURB)

            m_dcSTATE = New DataColumn("STATE", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcSTATE.AllowDBNull = False
            Columns.Add(m_dcSTATE)

            m_dcPOSTCODE = New DataColumn("POSTCODE", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcPOSTCODE.AllowDBNull = False
            Columns.Add(m_dcPOSTCODE)

            m_dcPHONE = New DataColumn("PHONE", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcPHONE.AllowDBNull = False
            Columns.Add(m_dcPHONE)

            m_dcFAX = New DataColumn("FAX", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcFAX.AllowDBNull = False
            Columns.Add(m_dcFAX)

            m_dcEMAIL = New DataColumn("EMAIL", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcEMAIL.AllowDBNull = False
            Columns.Add(m_dcEMAIL)

            m_dcWEB = New DataColumn("WEB", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcWEB.AllowDBNull = False
            Columns.Add(m_dcWEB)

            m_dcACN = New DataColumn("ACN", GetType(String), Nothing, System.Data.MappingType.Element)
            ' ACN is the only String column that accepts DBNull, so it is the only text value that
            ' may be left empty-as-null in a row.
            m_dcACN.AllowDBNull = True
            Columns.Add(m_dcACN)

            m_dcDEALER_LICENCE = New DataColumn("DEALER_LICENCE", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcDEALER_LICENCE.AllowDBNull = False
            Columns.Add(m_dcDEALER_LICENCE)

            m_dcABN = New DataColumn("ABN", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcABN.AllowDBNull = False
            Columns.Add(m_dcABN)

            m_dcLOGO = New DataColumn("LOGO", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcLOGO.AllowDBNull = False
            Columns.Add(m_dcLOGO)

            m_dcMBR_NUMBER = New DataColumn("MBR_NUMBER", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcMBR_NUMBER.AllowDBNull = False
            Columns.Add(m_dcMBR_NUMBER)

            m_dcBGLOGO = New DataColumn("BGLOGO", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcBGLOGO.AllowDBNull = False
            Columns.Add(m_dcBGLOGO)

            m_dcSYNC_TOKEN = New DataColumn("SYNC_TOKEN", GetType(Integer), Nothing, System.Data.MappingType.Element)
            ' SYNC_TOKEN and SYNC_NEW_REC accept DBNull, so rows whose sync values are NULL in the
            ' database can still be loaded.
            m_dcSYNC_TOKEN.AllowDBNull = True
            Columns.Add(m_dcSYNC_TOKEN)

            m_dcSYNC_NEW_REC = New DataColumn("SYNC_NEW_REC", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcSYNC_NEW_REC.AllowDBNull = True
            Columns.Add(m_dcSYNC_NEW_REC)

        End Sub

        Public Function NewBRANCHRow() As clsDrBRANCH
            ' Returns a detached row with this table's schema. It is not part of Rows until it is
            ' passed to AddBRANCHRow or Rows.Add.
            Return CType(NewRow(), clsDrBRANCH)
        End Function

    End Class

End Class
