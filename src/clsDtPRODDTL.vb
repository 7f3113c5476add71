' Defines the typed DataTable for PRODDTL, nested in the data-access class, whose rows are
' clsDrPRODDTL. Its constructors create a new table named PRODDTL, copy the settings of an
' existing table, or restore a serialized one. Read-only properties hand out the DataColumn
' fields.
Option Strict On
Option Explicit On

Partial Friend NotInheritable Class clsDbPRODDTL

    Partial Friend Class clsDtPRODDTL
        Inherits TypedTableBase(Of clsDrPRODDTL)

        ''' <summary>
        ''' Each of these ten fields holds one table column and is returned unchanged by the
        ''' matching Column property below.
        ''' </summary>
        Private m_dcRECNUM As DataColumn
        Private m_dcCOMPANY_ID As DataColumn
        Private m_dcBRANCH_ID As DataColumn
        Private m_dcID As DataColumn
        Private m_dcPRODUCT_ID As DataColumn
        Private m_dcITEM_CODE As DataColumn
        Private m_dcLOCATION1 As DataColumn
        Private m_dcLOCATION2 As DataColumn
        Private m_dcRETAIL_PRICE As DataColumn
        Private m_dcAVERAGE_COST As DataColumn

        ''' <summary>
        ''' Names the table PRODDTL, the same name the fill methods load into. InitClass runs
        ''' between BeginInit and EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "PRODDTL"
            Me.BeginInit()
            InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies the name, prefix and capacity from the given table. Case sensitivity, locale and
        ''' namespace are copied only where they differ from the owning DataSet, so the rest are
        ''' inherited. The table must belong to a DataSet, because its DataSet properties are read.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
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

        ''' <summary>
        ''' Calls InitVars once the base constructor has restored the table from the serialized
        ''' data.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal _
                context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        Public ReadOnly Property RECNUMColumn() As DataColumn
            Get
                Return Me.m_dcRECNUM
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

        Public ReadOnly Property IDColumn() As DataColumn
            Get
                Return Me.m_dcID
            End Get
        End Property

        Public ReadOnly Property PRODUCT_IDColumn() As DataColumn
            Get
                Return Me.m_dcPRODUCT_ID
            End Get
        End Property

        Public ReadOnly Property ITEM_CODEColumn() As DataColumn
            Get
                Return Me.m_dcITEM_CODE
            End Get
        End Property

        Public ReadOnly Property LOCATION1Column() As DataColumn
            Get
                Return Me.m_dcLOCATION1
            End Get
        End Property

        Public ReadOnly Property LOCATION2Column() As DataColumn
            Get
                Return Me.m_dcLOCATION2
            End Get
        End Property

        Public ReadOnly Property RETAIL_PRICEColumn() As DataColumn
            Get
                Return Me.m_dcRETAIL_PRICE
            End Get
        End Property

        Public ReadOnly Property AVERAGE_COSTColumn() As DataColumn
            Get
                Return Me.m_dcAVERAGE_COST
            End Get
        End Property

    End Class

End Class
