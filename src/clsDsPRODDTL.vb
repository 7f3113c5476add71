''' <summary>
''' Typed DataSet that holds one PRODDTL table and keeps the dtPRODDTL field pointing at whatever
''' table named PRODDTL is currently in Tables. The default constructor builds the schema with
''' InitClass. The serialization constructor and ReadXmlSerializable rebuild it either from an
''' embedded schema, by wrapping the incoming PRODDTL table and merging the rest, or by reading
''' schema and data straight into this instance. SchemaChanged reruns InitVars when a table or
''' relation is removed, so the cached field does not outlive its table. GetTypedDataSetSchema adds
''' this DataSet's schema to an XmlSchemaSet only when no byte-identical schema with the same target
''' namespace is already there.
''' </summary>
Friend Class clsDsPRODDTL
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Cached typed table. It is refreshed by InitVars after cloning, deserializing or removing
    ''' tables, and it is Nothing when no table named PRODDTL is present.
    ''' </summary>
    Private dtPRODDTL As clsDbPRODDTL.clsDtPRODDTL
    
    ''' <summary>
    ''' Backing value for the overridden SchemaSerializationMode. It starts as IncludeSchema, and
    ''' InitClass sets it to the same value again.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Sub New()
        MyBase.New
        ' BeginInit and EndInit defer constraint and schema checks until InitClass has added the
        ' table.
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        ' In binary serialization the base constructor has already restored the tables.
        ' InitVars(false) only re-points the field and does not initialize the table's own
        ' members; the handlers are attached before returning early.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The XML path always carries the schema text under the key XmlSchema, whichever branch is
        ' taken below.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ' Setting XmlResolver to Nothing stops the schema reader from fetching external
            ' resources it references.
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
            If (Not (ds.Tables("PRODDTL")) Is Nothing) Then
                ' Wraps the deserialized untyped PRODDTL table in clsDtPRODDTL, so the merge below
                ' fills a typed table instead of adding a plain one.
                MyBase.Tables.Add(New clsDbPRODDTL.clsDtPRODDTL(ds.Tables("PRODDTL")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Adds any other tables or columns from the schema, with preserveChanges false. The
            ' DataSet properties are copied first so the merged tables use the same locale and
            ' case rules.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' ExcludeSchema path: the schema is read straight into this instance, and no typed
            ' table is substituted.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
        End If
        ' Loads the serialized rows into the tables built above.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property PRODDTL() As clsDbPRODDTL.clsDtPRODDTL
        Get
            ' May be Nothing if the PRODDTL table was removed. InitVars then finds no table with
            ' that name.
            Return Me.dtPRODDTL
        End Get
    End Property
    
    <Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            ' Clone copies this value to the clone, so the chosen mode survives cloning.
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            ' Shadowed only to carry the Hidden designer attribute; it returns the base collection
            ' unchanged.
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        ' Rebuilds the fixed schema within BeginInit and EndInit, in the same way as the default
        ' constructor.
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base Clone produces an instance of this derived type with the schema copied.
        ' InitVars is then needed so the clone's field points at its own table and not at a stale
        ' reference.
        Dim cln As clsDsPRODDTL = CType(MyBase.Clone,clsDsPRODDTL)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returns false because the tables are recreated by InitClass, so the designer does not
        ' write them out.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears the existing tables so the typed table added next is not a duplicate of
            ' the one from InitClass.
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ' Reads schema and data together into a plain DataSet, which is then merged in the
            ' same way as the serialization constructor.
            ds.ReadXml(reader)
            If (Not (ds.Tables("PRODDTL")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbPRODDTL.clsDtPRODDTL(ds.Tables("PRODDTL")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' ExcludeSchema path: rows are read into the existing typed schema, and InitVars
            ' re-points the field afterwards.
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinds the stream after writing. Without this the reader would start at the end and
        ' parse an empty schema.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars()
        ' Shorthand that also initializes the table's own members.
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Tables returns Nothing for a missing name, and CType then leaves the field as Nothing. A
        ' plain DataTable named PRODDTL would make this cast throw.
        Me.dtPRODDTL = CType(MyBase.Tables("PRODDTL"),clsDbPRODDTL.clsDtPRODDTL)
        If (initTable = true) Then
            ' The guard skips the table's initialization when no PRODDTL table exists.
            If (Not (Me.dtPRODDTL) Is Nothing) Then
                Me.dtPRODDTL.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitClass()
        Me.DataSetName = "PRODDTL"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/PRODDTL.xsd"
        ' Constraints are on, so rows that break the table's constraints are rejected when they
        ' are added or edited.
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtPRODDTL = New clsDbPRODDTL.clsDtPRODDTL()
        ' Assigns the field before adding the table, so the field and the collection refer to the
        ' same instance.
        MyBase.Tables.Add(Me.dtPRODDTL)
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Function ShouldSerializePRODDTL() As Boolean
        ' Returning false keeps the PRODDTL property out of designer serialization, matching
        ' ShouldSerializeTables.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals matter, because an added table is already known to InitClass or the merge
        ' code. Removing PRODDTL sets the field to Nothing.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsPRODDTL = New clsDsPRODDTL()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        ' The returned type is a sequence of any element from this DataSet's namespace; the full
        ' schema is registered separately in xs.
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' When the set already has schemas for this namespace, each one is compared byte for byte
        ' with this one before anything is added.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' SetLength(0) clears s2 for each candidate schema, while s1 keeps this
                    ' DataSet's serialized schema for reuse.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' A difference in length rules out a match before any byte comparison.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' Advances both streams together and stops at the first differing byte or
                        ' at the end of s1. For example, 300-byte streams that differ at byte 120
                        ' stop with s1.Position at 121.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' Reaching the end of s1 means every byte matched, so the existing schema
                        ' is reused and nothing is added.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' Closes both memory streams on every exit, including the early Return on a match.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when no identical schema was found or the namespace was absent, so this schema
        ' is added once.
        xs.Add(dsSchema)
        Return type
    End Function
    
    ''' <summary>
    ''' Matches the table's handler signature, with the event-args type qualified through the outer
    ''' class.
    ''' </summary>
    Public Delegate Sub PRODDTLRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbPRODDTL.clsDtPRODDTLRowChangeEventArgs)
    
End Class
