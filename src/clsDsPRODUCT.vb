' A strongly typed DataSet holding one table named PRODUCT, with a row class that exposes each
' column as a typed property. Every row property reads and writes through the column objects of
' its owning clsDtPRODUCT rather than looking columns up by name. SERVICE_CLAIM, SYNC_TOKEN and
' SYNC_NEW_REC each add Is...Null and Set...Null helpers, and their getters wrap a DBNull cast
' failure in a StrongTypingException. The dataset builds its table in InitClass and keeps a cached
' reference to it in dtPRODUCT. InitVars must run again after deserialization, cloning, XML
' loading or table removal so that the cached reference points at the table actually in Tables.
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema

Partial Friend NotInheritable Class clsDbPRODUCT
	
	Partial Friend Class clsDrPRODUCT
		Inherits DataRow
		
        ''' <summary>
        ''' Owning typed table; every accessor below indexes the row with a column object taken from
        ''' here, so the properties work only once this refers to the row's table.
        ''' </summary>
        Private m_dtPRODUCT As clsDtPRODUCT
		
		Public Property HOLDEN_JOB_CODE() As String
			Get
				' No Try here: if the column holds DBNull, the VB CType conversion raises
				' InvalidCastException straight to the caller, unlike the nullable columns further
				' down.
				Return CType(Me(Me.m_dtPRODUCT.HOLDEN_JOB_CODEColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.HOLDEN_JOB_CODEColumn) = value
			End Set
		End Property
		
		''' <summary>
		''' CType on the boxed cell uses VB's runtime conversion, so a stored Decimal returns
		''' unchanged and DBNull throws InvalidCastException.
		''' </summary>
		Public Property WEIGHT() As Decimal
			Get
				Return CType(Me(Me.m_dtPRODUCT.WEIGHTColumn), Decimal)
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.WEIGHTColumn) = value
			End Set
		End Property
		
		Public Property PRINT_NOTE() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.PRINT_NOTEColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.PRINT_NOTEColumn) = value
			End Set
		End Property
		
		Public Property PICTURE() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.PICTUREColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.PICTUREColumn) = value
			End Set
		End Property
		
		Public Property DISMANTLE() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.DISMANTLEColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.DISMANTLEColumn) = value
			End Set
		End Property
		
		Public Property SELL_CATEGORY() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.SELL_CATEGORYColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.SELL_CATEGORYColumn) = value
			End Set
		End Property
		
		Public Property RECONDITIONED() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.RECONDITIONEDColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.RECONDITIONEDColumn) = value
			End Set
		End Property
		
		Public Property NO_WEB() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.NO_WEBColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.NO_WEBColumn) = value
			End Set
		End Property
		
		Public Property WORD_SEARCH() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.WORD_SEARCHColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.WORD_SEARCHColumn) = value
			End Set
		End Property
		
		Public Property BRAND() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.BRANDColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.BRANDColumn) = value
			End Set
		End Property
		
		Public Property IRN() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.IRNColumn), String)
			End Get
			Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.IRNColumn) = value
            End Set
		End Property

        Public Property WAREHOUSE_SUPPLIER() As String
            Get
                Return CType(Me(Me.m_dtPRODUCT.WAREHOUSE_SUPPLIERColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtPRODUCT.WAREHOUSE_SUPPLIERColumn) = value
            End Set
        End Property

        Public Property LOYALTY_PTS_ACC() As Int32
			Get
				Return CType(Me(Me.m_dtPRODUCT.LOYALTY_PTS_ACCColumn), Int32)
			End Get
			Set(ByVal value As Int32)
				Me(Me.m_dtPRODUCT.LOYALTY_PTS_ACCColumn) = value
			End Set
		End Property
		
		Public Property LOYALTY_PTS_RED() As Int32
			Get
				Return CType(Me(Me.m_dtPRODUCT.LOYALTY_PTS_REDColumn), Int32)
			End Get
			Set(ByVal value As Int32)
				Me(Me.m_dtPRODUCT.LOYALTY_PTS_REDColumn) = value
			End Set
		End Property
		
		''' <summary>
		''' One of three columns with null helpers; callers should test IsSERVICE_CLAIMNull before
		''' reading, because a null cell makes this getter throw.
		''' </summary>
		Public Property SERVICE_CLAIM() As Decimal
			Get
				Try 
					' A DBNull cell fails this cast with InvalidCastException, which the Catch
					' below converts to StrongTypingException and keeps the original as the inner
					' exception.
					Return CType(Me(Me.m_dtPRODUCT.SERVICE_CLAIMColumn), Decimal)
				Catch e As System.InvalidCastException
					Throw New StrongTypingException("The value for column 'SERVICE_CLAIM' in table 'dtDataTable' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.SERVICE_CLAIMColumn) = value
			End Set
		End Property
		
		Public Function IsSERVICE_CLAIMNull() As Boolean
			' Tests the cell through the column object, so it stays correct even if the column's
			' name changes.
			Return Me.IsNull(Me.m_dtPRODUCT.SERVICE_CLAIMColumn)
		End Function
		
		Public Sub SetSERVICE_CLAIMNull()
			' After this the getter throws StrongTypingException until a real Decimal is assigned
			' again.
			Me(Me.m_dtPRODUCT.SERVICE_CLAIMColumn) = System.Convert.DBNull
		End Sub
		
		Public Property DT_LASTUPDATED() As Date
			Get
                Return CType(Me(Me.m_dtPRODUCT.DT_LASTUPDATEDColumn), Date)
			End Get
			Set(ByVal value As Date)
                Me(Me.m_dtPRODUCT.DT_LASTUPDATEDColumn) = value
			End Set
		End Property
		
		Public Property FreightByTruck() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.FreightByTruckColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.FreightByTruckColumn) = value
			End Set
		End Property
		
		Public Property ReplenishCode() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.ReplenishCodeColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.ReplenishCodeColumn) = value
			End Set
		End Property
		
		Public Property OnlineComments() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.OnlineCommentsColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.OnlineCommentsColumn) = value
			End Set
		End Property
		
		''' <summary>
		''' VB's CType to Int16 from Object converts wider stored integers too, raising
		''' OverflowException when the value falls outside -32768..32767.
		''' </summary>
		Public Property WebBookingSeq() As Int16
			Get
				Return CType(Me(Me.m_dtPRODUCT.WebBookingSeqColumn), Int16)
			End Get
			Set(ByVal value As Int16)
				Me(Me.m_dtPRODUCT.WebBookingSeqColumn) = value
			End Set
		End Property
		
		Public Property Length_mm() As Int32
			Get
				Return CType(Me(Me.m_dtPRODUCT.Length_mmColumn), Int32)
			End Get
			Set(ByVal value As Int32)
				Me(Me.m_dtPRODUCT.Length_mmColumn) = value
			End Set
		End Property
		
		Public Property SALETYPE_ID() As Int32
			Get
				Return CType(Me(Me.m_dtPRODUCT.SALETYPE_IDColumn), Int32)
			End Get
			Set(ByVal value As Int32)
				Me(Me.m_dtPRODUCT.SALETYPE_IDColumn) = value
			End Set
		End Property
		
		Public Property REPCOSKU() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.REPCOSKUColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.REPCOSKUColumn) = value
			End Set
		End Property
		
		Public Property ASHDOWNSKU() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.ASHDOWNSKUColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.ASHDOWNSKUColumn) = value
			End Set
		End Property
		
		Public Property SERVER_ERROR() As String
			Get
				Return CType(Me(Me.m_dtPRODUCT.SERVER_ERRORColumn), String)
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.SERVER_ERRORColumn) = value
			End Set
		End Property
		
		''' <summary>
		''' Same null-guarded pattern as SERVICE_CLAIM: check IsSYNC_TOKENNull first, or a DBNull
		''' cell surfaces as StrongTypingException.
		''' </summary>
		Public Property SYNC_TOKEN() As Integer
			Get
				Try 
					Return CType(Me(Me.m_dtPRODUCT.SYNC_TOKENColumn), Integer)
				Catch e As System.InvalidCastException
					Throw New StrongTypingException("The value for column 'SYNC_TOKEN' in table 'dtDataTable' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtPRODUCT.SYNC_TOKENColumn) = value
			End Set
		End Property
		
		Public Function IsSYNC_TOKENNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.SYNC_TOKENColumn)
		End Function
		
		Public Sub SetSYNC_TOKENNull()
			Me(Me.m_dtPRODUCT.SYNC_TOKENColumn) = System.Convert.DBNull
		End Sub
		
		''' <summary>
		''' Null-guarded like SYNC_TOKEN; SetSYNC_NEW_RECNull stores DBNull, and IsSYNC_NEW_RECNull
		''' reports it.
		''' </summary>
		Public Property SYNC_NEW_REC() As Integer
			Get
				Try 
					Return CType(Me(Me.m_dtPRODUCT.SYNC_NEW_RECColumn), Integer)
				Catch e As System.InvalidCastException
					Throw New StrongTypingException("The value for column 'SYNC_NEW_REC' in table 'dtDataTable' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtPRODUCT.SYNC_NEW_RECColumn) = value
			End Set
		End Property
		
		Public Function IsSYNC_NEW_RECNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.SYNC_NEW_RECColumn)
		End Function
		
		Public Sub SetSYNC_NEW_RECNull()
			Me(Me.m_dtPRODUCT.SYNC_NEW_RECColumn) = System.Convert.DBNull
		End Sub
	End Class
	
	''' <summary>
	''' Event payload pairing a typed PRODUCT row with the DataRowAction that happened to it; both
	''' values are fixed at construction and exposed read-only.
	''' </summary>
	Friend Class clsDtPRODUCTRowChangeEventArgs
		Inherits EventArgs
		
		Private eventRow As clsDrPRODUCT
		
		Private eventAction As DataRowAction
		
		Public Sub New(ByVal row As clsDrPRODUCT, ByVal action As System.Data.DataRowAction)
			MyBase.New
			Me.eventRow = row
			Me.eventAction = action
		End Sub
		
		Public ReadOnly Property Row() As clsDrPRODUCT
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

''' <summary>
''' Typed DataSet whose single typed table is created in InitClass and reached through the PRODUCT
''' property.
''' </summary>
Friend Class clsDsPRODUCT
	
	Inherits DataSet
	
    ''' <summary>
    ''' Cached reference to the typed table; InitVars refreshes it from Tables("PRODUCT").
    ''' </summary>
    Private dtPRODUCT As clsDbPRODUCT.clsDtPRODUCT

    ''' <summary>
    ''' Defaults to IncludeSchema, so the XML schema travels with serialized data unless a caller
    ''' changes the mode.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Sub New()
		MyBase.New()
		
		' InitClass runs inside BeginInit/EndInit, and the handlers are attached only afterwards,
		' so adding the table during setup never reaches SchemaChanged.
		BeginInit()
		InitClass()
		Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf SchemaChanged
		AddHandler Tables.CollectionChanged, schemaChangedHandler
		AddHandler Relations.CollectionChanged, schemaChangedHandler
		EndInit()
		
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
		' Passing False stops the base constructor from building the schema, leaving this
		' constructor to choose between the binary and XML paths below.
		MyBase.New(info, context, False)
		
		' In the binary format the base has already restored the tables, so only the cached field
		' is rebound; False skips the table's own InitVars.
		If (IsBinarySerialized(info, context)) Then
			
			InitVars(False)
			Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf SchemaChanged
			AddHandler Tables.CollectionChanged, schemaChangedHandler1
			AddHandler Relations.CollectionChanged, schemaChangedHandler1
			Exit Sub
			
		End If
		
		' The serialized schema arrives as an XML string under the key XmlSchema.
		Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
		
		' With an included schema, the schema is loaded into a scratch DataSet, its PRODUCT table
		' is wrapped in a typed table, dataset-level settings are copied, and the remainder is
		' merged in.
		If (DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
			
			Dim ds As DataSet = New DataSet()
			' Setting XmlResolver to Nothing means external references inside the schema text are
			' not fetched while it is parsed.
			ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
			
			If (Not (ds.Tables("PRODUCT")) Is Nothing) Then
				
                ' Adding the typed wrapper before Merge makes the merge match PRODUCT to this
                ' typed instance instead of creating a plain DataTable.
                Tables.Add(New clsDbPRODUCT.clsDtPRODUCT(ds.Tables("PRODUCT")))
				
			End If
			
			Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add brings in any tables or columns from the scratch set that
            ' this dataset lacks; preserveChanges False lets incoming values win.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
			
			' Rebinds dtPRODUCT and the table's column fields now that the typed table is present.
			InitVars()
		
    Else
			
			' When the schema is excluded, it is read straight into this instance with no scratch
			' copy.
			ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
			
		End If
		
		' Row data is loaded only after the schema exists, because GetSerializationData fills the
		' tables already defined.
		GetSerializationData(info, context)
		
		Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf SchemaChanged
		AddHandler Tables.CollectionChanged, schemaChangedHandler
		AddHandler Relations.CollectionChanged, schemaChangedHandler
		
	End Sub
	
	<System.ComponentModel.Browsable(False), _
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property PRODUCT() As clsDbPRODUCT.clsDtPRODUCT
		Get
			' Returns the cached field rather than looking the table up, so it reflects the last
			' InitClass or InitVars call.
			Return Me.dtPRODUCT
		End Get
	End Property
	
	<System.ComponentModel.BrowsableAttribute(True), _
	System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
	Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
		Get
			Return Me._schemaSerializationMode
		End Get
		Set(ByVal value As SchemaSerializationMode)
			Me._schemaSerializationMode = value
		End Set
	End Property
	
	<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public Shadows ReadOnly Property Tables() As DataTableCollection
		Get
			Return MyBase.Tables
		End Get
	End Property
	
	<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public Shadows ReadOnly Property Relations() As DataRelationCollection
		Get
			Return MyBase.Relations
		End Get
	End Property
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Sub InitializeDerivedDataSet()
		BeginInit()
		InitClass()
		EndInit()
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()> _
        Public Overrides Function Clone() As DataSet
        ' The base Clone produces a clsDsPRODUCT with copied tables, but its cached field still
        ' needs rebinding, and the schema mode is copied by hand.
        Dim cln As clsDsPRODUCT = CType(MyBase.Clone, clsDsPRODUCT)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Function ShouldSerializeTables() As Boolean
		' Returning False keeps the designer from serializing Tables and Relations, since
		' InitClass already recreates them.
		Return False
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Function ShouldSerializeRelations() As Boolean
		Return False
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
		
		' Reset discards the typed table built by the constructor before the incoming schema and
		' data replace it.
		If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
			
			Me.Reset()
			
			Dim ds As DataSet = New DataSet()
			' The scratch DataSet reads both schema and rows from the reader in a single pass.
			ds.ReadXml(reader)
			
			If (Not (ds.Tables("PRODUCT")) Is Nothing) Then
				
                Tables.Add(New clsDbPRODUCT.clsDtPRODUCT(ds.Tables("PRODUCT")))
				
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
			
			' Without an inline schema, rows load into the existing typed structure, and InitVars
			' then refreshes the cached references.
			Me.ReadXml(reader)
			
			Me.InitVars()
			
		End If
		
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
		Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
		' The schema is written to memory, rewound to position 0 and parsed back; without the
		' rewind the reader would start at the end of the stream and find nothing.
		Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
		stream.Position = 0
		Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Friend Sub InitVars()
		InitVars(True)
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Friend Sub InitVars(ByVal initTable As Boolean)
        ' CType yields Nothing when no PRODUCT table exists and throws InvalidCastException when
        ' the table present is a plain DataTable rather than clsDtPRODUCT.
        Me.dtPRODUCT = CType(Me.Tables("PRODUCT"), clsDbPRODUCT.clsDtPRODUCT)
		' When initTable is False only the dataset field is refreshed, and the table's own column
		' bindings are left as they are.
		If (initTable = True) Then
			If (Not (Me.dtPRODUCT) Is Nothing) Then
				Me.dtPRODUCT.InitVars()
			End If
		End If
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitClass()
		' Sets the dataset name, namespace, constraint enforcement and schema mode, then creates
		' and registers the typed table that every other member relies on.
		Me.DataSetName = "PRODUCT"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/PRODUCT.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        Me.dtPRODUCT = New clsDbPRODUCT.clsDtPRODUCT()
        Me.Tables.Add(Me.dtPRODUCT)
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Function ShouldSerializePRODUCT() As Boolean
		Return False
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
		' Only removals matter here: InitVars then sets dtPRODUCT to Nothing, or to whatever
		' PRODUCT table remains, so the property never returns a detached table.
		If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
			Me.InitVars()
		End If
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
		
        Dim ds As clsDsPRODUCT = New clsDsPRODUCT()
		Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
		Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
		Dim any As XmlSchemaAny = New XmlSchemaAny()
		any.Namespace = ds.Namespace
		sequence.Items.Add(any)
		type.Particle = sequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
		If xs.Contains(dsSchema.TargetNamespace) Then
			Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
			Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
			Try 
				Dim schema As XmlSchema = Nothing
				dsSchema.Write(s1)
                ' Walks every schema already registered under the same target namespace,
                ' serializing each one for comparison.
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                While schemas.MoveNext()
                    schema = CType(schemas.Current, XmlSchema)
                    ' s2 is truncated and reused for each candidate, while s1 keeps the dataset
                    ' schema written once before the loop.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' A length mismatch rules out a candidate without any byte comparison.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Advances both streams together and stops at the first unequal byte pair
                        ' or when s1 runs out.
                        While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        End While
                        ' Reaching the end of s1 is treated as a match, so the existing schema is
                        ' kept and xs is left unchanged.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                End While
			Finally
				' The Finally closes both memory streams on every exit from the Try, including the
				' early Return.
				If (Not (s1) Is Nothing) Then
					s1.Close
				End If
				If (Not (s2) Is Nothing) Then
					s2.Close
				End If
			End Try
		End If
		' Reached when the namespace is new or no registered schema matched.
		xs.Add(dsSchema)
		Return type
	End Function
	
	''' <summary>
	''' Handler signature for row-change events that carry the typed PRODUCT row and its
	''' DataRowAction.
	''' </summary>
	Public Delegate Sub PRODUCTRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbPRODUCT.clsDtPRODUCTRowChangeEventArgs)
End Class
