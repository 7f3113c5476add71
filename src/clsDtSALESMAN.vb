Imports System.Runtime.Serialization
Partial Class clsDbSALESMAN
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtSALESMAN
        Inherits TypedTableBase(Of clsDrSALESMAN)

        ''' <summary>
        ''' There is one field per column selected by clsDbSALESMAN, and each is exposed by a
        ''' read-only ...Column property. LOW, HIGH and PERCENT repeat as five numbered sets.
        ''' </summary>
        Private m_dcRECNUM As DataColumn
        Private m_dcCOMPANY_ID As DataColumn
        Private m_dcBRANCH_ID As DataColumn
        Private m_dcID As DataColumn
        Private m_dcCODE As DataColumn
        Private m_dcNAME As DataColumn
        Private m_dcTYPE As DataColumn
        Private m_dcCOMM_PERCENT As DataColumn
        Private m_dcCOMM_TYPE As DataColumn
        Private m_dcLOW1 As DataColumn
        Private m_dcHIGH1 As DataColumn
        Private m_dcPERCENT1 As DataColumn
        Private m_dcLOW2 As DataColumn
        Private m_dcHIGH2 As DataColumn
        Private m_dcPERCENT2 As DataColumn
        Private m_dcLOW3 As DataColumn
        Private m_dcHIGH3 As DataColumn
        Private m_dcPERCENT3 As DataColumn
        Private m_dcLOW4 As DataColumn
        Private m_dcHIGH4 As DataColumn
        Private m_dcPERCENT4 As DataColumn
        Private m_dcLOW5 As DataColumn
        Private m_dcHIGH5 As DataColumn
        Private m_dcPERCENT5 As DataColumn
        Private m_dcCOMM_PER_SALE As DataColumn
        Private m_dcinactive As DataColumn

        '''<summary>
        '''Creates a new DataTable
        '''</summary>
        '''<remarks>Part of the DataTable interface</remarks>
        Public Sub New()
            MyBase.New()
            ' The name must stay "SALESMAN" because clsDbSALESMAN fills by that name. With a
            ' different name, Fill would put the rows in a new untyped table instead of this one.
            Me.TableName = "SALESMAN"
            ' BeginInit and EndInit bracket InitClass so the table treats column setup as one
            ' initialisation and applies it at EndInit.
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        '''<summary>
        '''Creates a new DataTable using a table as the definition
        '''</summary>
        Friend Sub New(ByVal table As DataTable)
            ' Only table-level settings are copied from table; none of its columns or rows are
            ' taken over.
            MyBase.New()
            Me.TableName = table.TableName
            ' table must belong to a DataSet, since each of these tests reads table.DataSet, and a
            ' table with no DataSet throws NullReferenceException. A setting equal to the
            ' DataSet's is left unset, so the table keeps following the DataSet's value.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then Me.CaseSensitive = table.CaseSensitive
            ' Locales are compared by their culture names, so two separate objects for the same
            ' culture count as equal.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then Me.Locale = table.Locale
            If (table.Namespace <> table.DataSet.Namespace) Then Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        '''<summary>
        '''Creates a new DataTable
        '''</summary>
        '''<remarks>Required for XML Schema Serialization</remarks>
        ''' <exclude/>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' Used when the table is deserialized. The base restores the table from info before
            ' InitVars runs.
            MyBase.new(info, context)
            InitVars()
        End Sub

        '''<summary>
        '''Represents the strongly named DataColumn RECNUM.
        '''</summary>
        Public ReadOnly Property RECNUMColumn() As DataColumn
            Get
                Return Me.m_dcRECNUM
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn COMPANY_ID.
        '''</summary>
        Public ReadOnly Property COMPANY_IDColumn() As DataColumn
            Get
                Return Me.m_dcCOMPANY_ID
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn BRANCH_ID.
        '''</summary>
        Public ReadOnly Property BRANCH_IDColumn() As DataColumn
            Get
                Return Me.m_dcBRANCH_ID
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn ID.
        '''</summary>
        Public ReadOnly Property IDColumn() As DataColumn
            Get
                Return Me.m_dcID
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn CODE.
        '''</summary>
        Public ReadOnly Property CODEColumn() As DataColumn
            Get
                Return Me.m_dcCODE
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn NAME.
        '''</summary>
        Public ReadOnly Property NAMEColumn() As DataColumn
            Get
                Return Me.m_dcNAME
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn TYPE.
        '''</summary>
        Public ReadOnly Property TYPEColumn() As DataColumn
            Get
                Return Me.m_dcTYPE
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn COMM_PERCENT.
        '''</summary>
        Public ReadOnly Property COMM_PERCENTColumn() As DataColumn
            Get
                Return Me.m_dcCOMM_PERCENT
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn COMM_TYPE.
        '''</summary>
        Public ReadOnly Property COMM_TYPEColumn() As DataColumn
            Get
                Return Me.m_dcCOMM_TYPE
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn LOW1.
        '''</summary>
        Public ReadOnly Property LOW1Column() As DataColumn
            Get
                Return Me.m_dcLOW1
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn HIGH1.
        '''</summary>
        Public ReadOnly Property HIGH1Column() As DataColumn
            Get
                Return Me.m_dcHIGH1
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn PERCENT1.
        '''</summary>
        Public ReadOnly Property PERCENT1Column() As DataColumn
            Get
                Return Me.m_dcPERCENT1
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn LOW2.
        '''</summary>
        Public ReadOnly Property LOW2Column() As DataColumn
            Get
                Return Me.m_dcLOW2
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn HIGH2.
        '''</summary>
        Public ReadOnly Property HIGH2Column() As DataColumn
            Get
                Return Me.m_dcHIGH2
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn PERCENT2.
        '''</summary>
        Public ReadOnly Property PERCENT2Column() As DataColumn
            Get
                Return Me.m_dcPERCENT2
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn LOW3.
        '''</summary>
        Public ReadOnly Property LOW3Column() As DataColumn
            Get
                Return Me.m_dcLOW3
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn HIGH3.
        '''</summary>
        Public ReadOnly Property HIGH3Column() As DataColumn
            Get
                Return Me.m_dcHIGH3
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn PERCENT3.
        '''</summary>
        Public ReadOnly Property PERCENT3Column() As DataColumn
            Get
                Return Me.m_dcPERCENT3
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn LOW4.
        '''</summary>
        Public ReadOnly Property LOW4Column() As DataColumn
            Get
                Return Me.m_dcLOW4
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn HIGH4.
        '''</summary>
        Public ReadOnly Property HIGH4Column() As DataColumn
            Get
                Return Me.m_dcHIGH4
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn PERCENT4.
        '''</summary>
        Public ReadOnly Property PERCENT4Column() As DataColumn
            Get
                Return Me.m_dcPERCENT4
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn LOW5.
        '''</summary>
        Public ReadOnly Property LOW5Column() As DataColumn
            Get
                Return Me.m_dcLOW5
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn HIGH5.
        '''</summary>
        Public ReadOnly Property HIGH5Column() As DataColumn
            Get
                Return Me.m_dcHIGH5
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn PERCENT5.
        '''</summary>
        Public ReadOnly Property PERCENT5Column() As DataColumn
            Get
                Return Me.m_dcPERCENT5
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn COMM_PER_SALE.
        '''</summary>
        Public ReadOnly Property COMM_PER_SALEColumn() As DataColumn
            Get
                Return Me.m_dcCOMM_PER_SALE
            End Get
        End Property

        '''<summary>
        '''Represents the strongly named DataColumn inactive.
        '''</summary>
        Public ReadOnly Property inactiveColumn() As DataColumn
            Get
                Return Me.m_dcinactive
            End Get
        End Property

        '''<summary>
        '''Gets the count of rows in the DataTable.
        '''</summary>
        Public ReadOnly Property Count() As Integer
            Get
                ' Rows.Count includes rows marked Deleted until AcceptChanges removes them.
                Return Me.Rows.Count
            End Get
        End Property

        '''<summary>
        '''Access a typed DataRow at the specified index.
        '''</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrSALESMAN
            Get
                ' index runs from 0 to Count - 1, and any other value makes the row collection
                ' throw. The cast assumes every row in the table is a clsDrSALESMAN.
                Return CType(Me.Rows(index), clsDrSALESMAN)
            End Get
        End Property

        '''<summary>
        '''Occurs when a row is changing.
        '''</summary>
        Public Event SALESMANRowChanging As SALESMANRowChangeEventHandler

        '''<summary>
        '''Occurs after a row has changed.
        '''</summary>
        '''<exclude/>
        Public Event SALESMANRowChanged As SALESMANRowChangeEventHandler

        '''<summary>
        '''Occurs when a row is being deleted.
        '''</summary>
        Public Event SALESMANRowDeleting As SALESMANRowChangeEventHandler

        '''<summary>
        '''Occurs after a row has been deleted.
        '''</summary>
        Public Event SALESMANRowDeleted As SALESMANRowChangeEventHandler

        '''<summary>
        '''Adds a DrSALESMAN row to the DtSALESMAN.
        '''</summary>
        Public Overloads Sub AddSALESMANRow(ByVal row As clsDrSALESMAN)
            ' row must be detached and created for this table. Rows.Add throws ArgumentException
            ' if the row already belongs to a table.
            Me.Rows.Add(row)
        End Sub

    End Class

End Class
