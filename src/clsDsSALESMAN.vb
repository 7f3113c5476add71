''' <summary>
''' Holds the SALESMAN table inside a DataSet and keeps a typed reference to it through
''' construction, cloning and deserialization. The default constructor builds the schema with
''' InitClass. The serialization constructor and ReadXmlSerializable rebuild the set from binary
''' data or XML, wrap a table named SALESMAN in clsDtSALESMAN, and merge everything else in. After a
''' schema is loaded or copied, InitVars looks the table up by name again, so dtSALESMAN and the
''' table's column fields refer to the live objects, and SchemaChanged repeats that after a removal.
''' GetSchemaSerializable and the shared GetTypedDataSetSchema publish the schema to XML tooling.
''' </summary>
Friend Class clsDsSALESMAN
    Inherits DataSet
    
    ''' <summary>
    ''' Typed reference to the table named SALESMAN; it becomes Nothing when no such table exists,
    ''' e.g. after removal once SchemaChanged reruns InitVars.
    ''' </summary>
    Private dtSALESMAN As clsDbSALESMAN.clsDtSALESMAN
    
    ''' <summary>
    ''' Backs the overridden SchemaSerializationMode property; IncludeSchema makes serialized output
    ''' carry the XML schema along with the data.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Public Sub New()
        MyBase.New
        ' BeginInit and EndInit bracket InitClass so the DataSet treats the whole schema setup as
        ' one initialization.
        Me.BeginInit
        Me.InitClass
        ' Handlers are attached only after InitClass has added the table, and SchemaChanged acts
        ' only on removals.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' False tells the base constructor not to build the schema itself; the branches below do
        ' that.
        MyBase.New(info, context, false)
        ' Binary payload: only the typed reference is rebound here, and InitVars(false) skips the
        ' table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' XML payload: the schema text is stored under the XmlSchema key of the serialization
        ' info.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet
            ' Setting XmlResolver to Nothing stops the reader from fetching any external resources
            ' that the schema text points to.
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
            If (Not (ds.Tables("SALESMAN")) Is Nothing) Then
                ' Only a table named exactly SALESMAN is wrapped in the typed class; other tables
                ' from the schema arrive through Merge as plain DataTables.
                MyBase.Tables.Add(New clsDbSALESMAN.clsDtSALESMAN(ds.Tables("SALESMAN")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add copies tables and columns this set lacks, and
            ' preserveChanges False lets the incoming values win.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' ExcludeSchema: the schema text is read directly into this set rather than through a
            ' scratch DataSet.
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
        End If
        ' Rows are loaded only after one of the branches above has built the schema.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SALESMAN() As clsDbSALESMAN.clsDtSALESMAN
        Get
            ' Returns the cached reference rather than looking the table up, so it reflects the
            ' most recent InitVars call.
            Return Me.dtSALESMAN
        End Get
    End Property
    
    <System.ComponentModel.BrowsableAttribute(true),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            ' Shadowed only to attach the Hidden designer attribute; the collection returned is
            ' the base one, as it is for Relations below.
            Return MyBase.Tables
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        ' Repeats the default constructor's schema setup, but unlike New() it attaches no
        ' SchemaChanged handlers.
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Public Overrides Function Clone() As DataSet
        ' InitVars points the clone's dtSALESMAN at the clone's own table rather than this one.
        ' SchemaSerializationMode is copied explicitly because it lives in a private field.
        Dim cln As clsDsSALESMAN = CType(MyBase.Clone,clsDsSALESMAN)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' False keeps the designer from writing out the Tables collection; the SALESMAN property
        ' is marked Content instead.
        Return false
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Reset first clears this set's tables and relations so the incoming XML fully replaces
        ' them; the rest mirrors the serialization constructor's IncludeSchema branch.
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As DataSet = New DataSet
            ' ReadXml loads both schema and data into the scratch set before they are merged in.
            ds.ReadXml(reader)
            If (Not (ds.Tables("SALESMAN")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbSALESMAN.clsDtSALESMAN(ds.Tables("SALESMAN")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' The schema round-trips through memory: it is written out, the stream is rewound to
        ' position 0 so reading starts at the first byte, and it is parsed back as an XmlSchema.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Looks the table up by name; if it is missing the reference becomes Nothing and the
        ' table's InitVars is skipped even when initTable is True.
        Me.dtSALESMAN = CType(MyBase.Tables("SALESMAN"),clsDbSALESMAN.clsDtSALESMAN)
        If (initTable = true) Then
            If (Not (Me.dtSALESMAN) Is Nothing) Then
                Me.dtSALESMAN.InitVars
            End If
        End If
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitClass()
        ' Sets the set's XML identity; GetTypedDataSetSchema uses Namespace for its wildcard
        ' element.
        Me.DataSetName = "SALESMAN"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/SALESMAN.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtSALESMAN = New clsDbSALESMAN.clsDtSALESMAN
        MyBase.Tables.Add(Me.dtSALESMAN)
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Function ShouldSerializeSALESMAN() As Boolean
        Return false
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals are handled; additions are picked up by the explicit InitVars calls on the
        ' load paths.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        ' Builds a complex type whose only content is an xs:any wildcard in this set's namespace.
        ' The set's schema is added to xs unless an equal schema for that namespace is already
        ' there.
        Dim ds As clsDsSALESMAN = New clsDsSALESMAN
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Duplicate check: each existing schema with the same target namespace is written to s2
        ' and compared with this schema in s1.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream
            Try 
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Streams of different lengths, e.g. 2048 and 2051 bytes, skip the byte
                    ' comparison at once; equal lengths are compared from position 0.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' The loop ends at the first unequal byte pair or when s1 reaches its end;
                        ' reaching the end counts as a match and returns without adding the
                        ' schema.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' Both streams are closed on every exit, including the early Return inside the
                ' loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when xs has no schema for this namespace or none of them compared equal.
        xs.Add(dsSchema)
        Return type
    End Function
    
    ''' <summary>
    ''' Handler signature for typed row events; clsDtSALESMAN declares its own delegate with the
    ''' same name.
    ''' </summary>
    Public Delegate Sub SALESMANRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbSALESMAN.clsDtSALESMANRowChangeEventArgs)
End Class
