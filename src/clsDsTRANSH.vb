' Defines a strongly typed ADO.NET DataSet that holds one table named TRANSH, together with the
' typed row and row-change event argument types nested in clsDbTRANSH. clsDsTRANSH creates or
' rebuilds its clsDtTRANSH table in InitClass, in its deserialization constructor or while reading
' XML, and then calls InitVars so that its dtTRANSH field points at the table actually held in
' Tables. Typed rows read and write each field by passing a column object from their table field
' m_dtTRANSH to the DataRow indexer and casting the stored object to the property's type. Handlers
' on the Tables and Relations collections re-run InitVars when something is removed, which keeps
' the cached table reference in step. Schema export goes through GetSchemaSerializable, and
' GetTypedDataSetSchema uses it to register the schema once in a shared XmlSchemaSet.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema

Partial Friend NotInheritable Class clsDbTRANSH

    Partial Friend Class clsDrTRANSH
        Inherits DataRow

        ''' <summary>
        ''' Owning typed table whose column objects every property below passes to the DataRow
        ''' indexer; it must be set before any property or Is/Set...Null member runs, because each
        ''' of them dereferences it.
        ''' </summary>
        Private m_dtTRANSH As clsDtTRANSH

        ''' <summary>
        ''' Every plain property follows this pattern: the getter reads the column through the
        ''' indexer and converts it with CType, and the setter stores the value back. These getters
        ''' have no null check, so reading a column that holds DBNull lets CType raise
        ''' InvalidCastException rather than a typed error.
        ''' </summary>
        Public Property CLAIM_TYPE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.CLAIM_TYPEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.CLAIM_TYPEColumn) = Value
            End Set
        End Property

        Public Property FAILURE_CODE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.FAILURE_CODEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.FAILURE_CODEColumn) = Value
            End Set
        End Property

        Public Property CAUSE_PART() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.CAUSE_PARTColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.CAUSE_PARTColumn) = Value
            End Set
        End Property

        Public Property PRIMARY_CODE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.PRIMARY_CODEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.PRIMARY_CODEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Integer, Short, Decimal and Date properties unbox through CType, so the column must hold
        ''' a value convertible to that type; a DBNull value fails the same way as the String
        ''' properties.
        ''' </summary>
        Public Property DELADD_REC() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.DELADD_RECColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.DELADD_RECColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' CREDIT_PERIOD is a Short, so the setter accepts only -32768 to 32767, and a wider value
        ''' must be narrowed by the caller before assignment.
        ''' </summary>
        Public Property CREDIT_PERIOD() As Short
            Get
                Return CType(Me(Me.m_dtTRANSH.CREDIT_PERIODColumn), Short)
            End Get
            Set(ByVal Value As Short)
                Me(Me.m_dtTRANSH.CREDIT_PERIODColumn) = Value
            End Set
        End Property

        Public Property OWNER_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.OWNER_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.OWNER_IDColumn) = Value
            End Set
        End Property

        Public Property VEHACCOUNT_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.VEHACCOUNT_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.VEHACCOUNT_IDColumn) = Value
            End Set
        End Property

        Public Property JOB_STATUS() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.JOB_STATUSColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.JOB_STATUSColumn) = Value
            End Set
        End Property

        Public Property PICKER() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.PICKERColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.PICKERColumn) = Value
            End Set
        End Property

        Public Property PICK_TIME() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.PICK_TIMEColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.m_dtTRANSH.PICK_TIMEColumn) = Value
            End Set
        End Property

        Public Property GLDEBTOR_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.GLDEBTOR_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.GLDEBTOR_IDColumn) = Value
            End Set
        End Property

        Public Property RECON_STATUS() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.RECON_STATUSColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.RECON_STATUSColumn) = Value
            End Set
        End Property

        Public Property RECON_PRODDTL_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.RECON_PRODDTL_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.RECON_PRODDTL_IDColumn) = Value
            End Set
        End Property

        Public Property PRINTED() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.PRINTEDColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.PRINTEDColumn) = Value
            End Set
        End Property

        Public Property DROP_OFF_TIME() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.DROP_OFF_TIMEColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.m_dtTRANSH.DROP_OFF_TIMEColumn) = Value
            End Set
        End Property

        Public Property PICK_UP_TIME() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.PICK_UP_TIMEColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.m_dtTRANSH.PICK_UP_TIMEColumn) = Value
            End Set
        End Property

        Public Property POSITION() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.POSITIONColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.POSITIONColumn) = Value
            End Set
        End Property

        Public Property BPAY_REFERENCE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.BPAY_REFERENCEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.BPAY_REFERENCEColumn) = Value
            End Set
        End Property

        Public Property EFT_REFERENCE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.EFT_REFERENCEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.EFT_REFERENCEColumn) = Value
            End Set
        End Property

        Public Property PICK_UP_DATE() As Date
            Get
                Return CType(Me(Me.m_dtTRANSH.PICK_UP_DATEColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(Me.m_dtTRANSH.PICK_UP_DATEColumn) = Value
            End Set
        End Property

        Public Property Van_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.Van_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.Van_IDColumn) = Value
            End Set
        End Property

        Public Property LOY_ACCRUED_PTS() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.LOY_ACCRUED_PTSColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.LOY_ACCRUED_PTSColumn) = Value
            End Set
        End Property

        Public Property LOY_REDEEMED_PTS() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.LOY_REDEEMED_PTSColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.LOY_REDEEMED_PTSColumn) = Value
            End Set
        End Property

        Public Property LOY_REDEEMED_MNY() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.LOY_REDEEMED_MNYColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.m_dtTRANSH.LOY_REDEEMED_MNYColumn) = Value
            End Set
        End Property

        Public Property EXT_SOURCE_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.EXT_SOURCE_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.EXT_SOURCE_IDColumn) = Value
            End Set
        End Property

        Public Property DISCOUNT_AMT() As Decimal
            Get
                Return CType(Me(Me.m_dtTRANSH.DISCOUNT_AMTColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.m_dtTRANSH.DISCOUNT_AMTColumn) = Value
            End Set
        End Property

        Public Property EXT_SOURCE_TYPE() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.EXT_SOURCE_TYPEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.EXT_SOURCE_TYPEColumn) = Value
            End Set
        End Property

        Public Property VEH_HOURS() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.VEH_HOURSColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.VEH_HOURSColumn) = Value
            End Set
        End Property

        Public Property CREATED_TS() As Date
            Get
                Return CType(Me(Me.m_dtTRANSH.CREATED_TSColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(Me.m_dtTRANSH.CREATED_TSColumn) = Value
            End Set
        End Property

        Public Property DEL_COUNTRY() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.DEL_COUNTRYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.DEL_COUNTRYColumn) = Value
            End Set
        End Property

        Public Property AUTH_NUM() As String
            Get
                Return CType(Me(Me.m_dtTRANSH.AUTH_NUMColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtTRANSH.AUTH_NUMColumn) = Value
            End Set
        End Property

        Public Property SERVER_ID() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSH.SERVER_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.SERVER_IDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' SYNC_TOKEN and SYNC_NEW_REC are the only columns here with null handling: the getter
        ''' turns the InvalidCastException caused by a DBNull value into a StrongTypingException
        ''' that keeps the original as its inner exception. Callers should test IsSYNC_TOKENNull
        ''' first.
        ''' </summary>
        Public Property SYNC_TOKEN() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSH.SYNC_TOKENColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SYNC_TOKEN' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.SYNC_TOKENColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Reports DBNull through DataRow.IsNull without casting, so calling it before the getter
        ''' avoids the exception.
        ''' </summary>
        Public Function IsSYNC_TOKENNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSH.SYNC_TOKENColumn)
        End Function

        ''' <summary>
        ''' Clears the column by storing DBNull; afterwards IsSYNC_TOKENNull returns True and the
        ''' getter throws until a new Integer is assigned.
        ''' </summary>
        Public Sub SetSYNC_TOKENNull()
            Me(Me.m_dtTRANSH.SYNC_TOKENColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same null handling as SYNC_TOKEN, paired with IsSYNC_NEW_RECNull and SetSYNC_NEW_RECNull
        ''' below.
        ''' </summary>
        Public Property SYNC_NEW_REC() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSH.SYNC_NEW_RECColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SYNC_NEW_REC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtTRANSH.SYNC_NEW_RECColumn) = Value
            End Set
        End Property

        Public Function IsSYNC_NEW_RECNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSH.SYNC_NEW_RECColumn)
        End Function

        Public Sub SetSYNC_NEW_RECNull()
            Me(Me.m_dtTRANSH.SYNC_NEW_RECColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Carries the row and the DataRowAction for a TRANSH row-change notification; both are fixed
    ''' in the constructor and exposed read-only, so a handler cannot point the event at another
    ''' row.
    ''' </summary>
    Friend Class clsDtTRANSHRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrTRANSH

        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrTRANSH, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrTRANSH
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class

Friend Class clsDsTRANSH
    Inherits DataSet

    ''' <summary>
    ''' Cached reference to the TRANSH table, exposed by the TRANSH property; InitVars refreshes it,
    ''' and it becomes Nothing if no table of that name is present.
    ''' </summary>
    Private dtTRANSH As clsDbTRANSH.clsDtTRANSH

    ''' <summary>
    ''' Backing field for the overridden SchemaSerializationMode; Clone copies it explicitly, while
    ''' the deserialization constructor and ReadXmlSerializable choose their path by the mode found
    ''' in the incoming data.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema


    ''' <summary>
    ''' Default construction: InitClass builds the schema inside BeginInit/EndInit, and the
    ''' SchemaChanged handlers are attached only afterwards, so they see only later changes to the
    ''' collections.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()

        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Deserialization constructor. The base call passes False so the base does not build the
    ''' schema itself; this method then takes either the binary path, which only rebinds dtTRANSH,
    ''' or the XML path, which rebuilds tables from the schema string stored under the XmlSchema
    ''' key.
    ''' </summary>
    <DebuggerStepThrough()> _
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context, False)

        If (Me.IsBinarySerialized(info, context) = True) Then
            ' On the binary path only the field is refreshed; InitVars(False) skips the table's
            ' own InitVars.
            Me.InitVars(False)
            Dim schemaChangedHandler1 As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' With IncludeSchema, the schema is read into a throwaway DataSet, and its TRANSH table,
        ' if any, is wrapped in a new clsDtTRANSH and added. The set-level settings are then
        ' copied, Merge with MissingSchemaAction.Add brings in any other tables or relations, and
        ' InitVars points dtTRANSH at the wrapped table.
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ' Setting XmlResolver to Nothing stops the reader from resolving external references
            ' named in the schema text.
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
            If (Not (ds.Tables("TRANSH")) Is Nothing) Then
                Me.Tables.Add(New clsDbTRANSH.clsDtTRANSH(ds.Tables("TRANSH")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' In the other mode the schema string is applied directly to this instance.
            Me.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
        End If
        ' Row data is loaded only after the schema is in place, on both XML branches.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Tables.CollectionChanged, schemaChangedHandler
        AddHandler Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' Typed accessor for the TRANSH table; it is hidden from property browsers and marked Content,
    ''' so a designer serializes the table's contents rather than the reference.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property TRANSH() As clsDbTRANSH.clsDtTRANSH
        Get
            Return Me.dtTRANSH
        End Get
    End Property

    <BrowsableAttribute(True), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal Value As SchemaSerializationMode)
            Me._schemaSerializationMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base collections only to hide them from designer serialization; both return the
    ''' base instances unchanged.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    ''' <summary>
    ''' Base-class hook for building a derived set's schema; it repeats the InitClass sequence of
    ''' the default constructor but attaches no SchemaChanged handlers.
    ''' </summary>
    <DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' MyBase.Clone yields a schema copy typed as clsDsTRANSH; InitVars rebinds the copy's dtTRANSH
    ''' to its own TRANSH table, and the serialization mode is copied because it lives in a field of
    ''' this class.
    ''' </summary>
    <DebuggerStepThrough()> Public Overrides Function Clone() As DataSet
        Dim cln As clsDsTRANSH = CType(MyBase.Clone, clsDsTRANSH)

        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    ''' <summary>
    ''' Returning False here, for Relations and for the TRANSH property keeps designers from writing
    ''' these collections out as code.
    ''' </summary>
    <DebuggerStepThrough()> Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <DebuggerStepThrough()> Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' XML load path reached through the DataSet's IXmlSerializable support. With IncludeSchema the
    ''' set is Reset, the full XML is read into a temporary DataSet, and the same wrap, copy and
    ''' merge sequence as the deserialization constructor follows. In the other mode the XML is read
    ''' straight into this instance and dtTRANSH is rebound.
    ''' </summary>
    <DebuggerStepThrough()> Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("TRANSH")) Is Nothing) Then
                Me.Tables.Add(New clsDbTRANSH.clsDtTRANSH(ds.Tables("TRANSH")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Round-trips the schema through memory: WriteXmlSchema fills the stream, rewinding to
    ''' position 0 lets XmlSchema.Read parse from the start, and the result is a standalone
    ''' XmlSchema object.
    ''' </summary>
    <DebuggerStepThrough()> Protected Overrides Function GetSchemaSerializable() As XmlSchema
        Dim stream As MemoryStream = New MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Parameterless overload that also initialises the table's own column references.
    ''' </summary>
    <DebuggerStepThrough()> Friend Sub InitVars()
        Me.InitVars(True)
    End Sub

    ''' <summary>
    ''' Looks up the table by the name TRANSH; a missing table casts to Nothing, so the table's
    ''' InitVars runs only when initTable is True and the table exists. A table of that name that is
    ''' not a clsDtTRANSH makes CType throw.
    ''' </summary>
    <DebuggerStepThrough()> Friend Sub InitVars(ByVal initTable As Boolean)
        Me.dtTRANSH = CType(MyBase.Tables("TRANSH"), clsDbTRANSH.clsDtTRANSH)
        If (initTable = True) Then
            If (Not (Me.dtTRANSH) Is Nothing) Then
                Me.dtTRANSH.InitVars()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the default set-level schema settings and creates the single TRANSH table, then adds it
    ''' to Tables so that later InitVars lookups by name find it.
    ''' </summary>
    <DebuggerStepThrough()> Private Sub InitClass()
        Me.DataSetName = "TRANSH"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/TRANSH.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        Me.dtTRANSH = New clsDbTRANSH.clsDtTRANSH()
        Me.Tables.Add(Me.dtTRANSH)
    End Sub

    <DebuggerStepThrough()> Private Function ShouldSerializeTRANSH() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Only removals matter: after a table or relation is removed, InitVars re-reads Tables, so
    ''' dtTRANSH becomes Nothing if TRANSH itself was removed; additions are ignored.
    ''' </summary>
    <DebuggerStepThrough()> Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Builds a complex type whose content is an xs:any from this set's namespace and makes sure
    ''' the set's schema is present in xs. A temporary clsDsTRANSH supplies both the namespace and
    ''' the schema.
    ''' </summary>
    <DebuggerStepThrough()> Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
        Dim ds As clsDsTRANSH = New clsDsTRANSH()
        Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
        Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
        Dim any As XmlSchemaAny = New XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        ' If xs already holds schemas for the target namespace, each one is written to s2 and
        ' compared with the new schema in s1. A same-length candidate whose bytes match until s1
        ' is exhausted returns early, so the schema is not added twice. For example, a 640-byte
        ' candidate against a 700-byte new schema is skipped without reading any bytes.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As MemoryStream = New MemoryStream()
            Dim s2 As MemoryStream = New MemoryStream()
            Try
                Dim schema As XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, XmlSchema)
                    ' SetLength(0) empties s2 so that each candidate is written from scratch
                    ' rather than appended to the previous one.
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' ReadByte advances both streams together; the loop ends at the end of s1
                        ' or on a byte pair that compares unequal.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' The Finally block closes both streams on every exit, including the early Return
                ' from inside the loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no stored schema matched or the namespace was new; the schema is added, and
        ' the same type is returned as on the early exit.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Handler signature for TRANSH row-change notifications, receiving the
    ''' clsDtTRANSHRowChangeEventArgs defined above.
    ''' </summary>
    Public Delegate Sub TRANSHRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbTRANSH.clsDtTRANSHRowChangeEventArgs)

End Class
