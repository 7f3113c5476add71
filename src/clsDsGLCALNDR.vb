' Provides a DataSet holding one table named GLCALNDR, typed as clsDbGLCALNDR.clsDtGLCALNDR, and
' keeps a cached reference to it in dtGLCALNDR. That field must be rebound through InitVars
' whenever the tables change: SchemaChanged does this on removal, and the clone, XML-read and
' deserialization paths do it after rebuilding tables. Deserialization either reuses binary data
' or recreates the typed table from an embedded XML schema and then merges the data.
' GetTypedDataSetSchema publishes the schema to an XmlSchemaSet without adding an identical copy
' twice.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema


Friend Class clsDsGLCALNDR
    Inherits DataSet
	
	''' <summary>
	''' Cached typed reference to Tables("GLCALNDR"). It is Nothing when that table is absent and is
	''' reassigned only by InitClass and InitVars.
	''' </summary>
	Private dtGLCALNDR As clsDbGLCALNDR.clsDtGLCALNDR
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Public Sub New()
        MyBase.New()
        BeginInit()
        InitClass()
        ' One handler watches both collections, so removing a table or relation rebinds
        ' dtGLCALNDR.
        Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf SchemaChanged
        AddHandler Tables.CollectionChanged, schemaChangedHandler
        AddHandler Relations.CollectionChanged, schemaChangedHandler
        EndInit()
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' False stops the base constructor from building the schema itself, because the code below
        ' does that.
        MyBase.New(info, context, False)
        ' In the binary case the base constructor has already restored the tables, so only the
        ' cached field is rebound. Passing False skips the table's own InitVars.
        If (IsBinarySerialized(info, context) = True) Then
            InitVars(False)
            Dim schemaChangedHandler1 As CollectionChangeEventHandler = AddressOf SchemaChanged
            AddHandler Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema the schema goes into a scratch DataSet first, so GLCALNDR can be
        ' recreated as the typed class before data arrives. XmlResolver Nothing keeps the reader
        ' from resolving external references.
        If (DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
            If (Not (ds.Tables("GLCALNDR")) Is Nothing) Then
                Tables.Add(New clsDbGLCALNDR.clsDtGLCALNDR(ds.Tables("GLCALNDR")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add brings over any other tables from the scratch DataSet.
            ' InitVars then binds dtGLCALNDR to the typed table added above.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
        End If
        ' Rows are loaded only after the schema exists, so they land in the typed table.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf SchemaChanged
        AddHandler Tables.CollectionChanged, schemaChangedHandler
        AddHandler Relations.CollectionChanged, schemaChangedHandler
	End Sub
	
	<System.ComponentModel.Browsable(false),  _
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>  _
	Public ReadOnly Property GLCALNDR() As clsDbGLCALNDR.clsDtGLCALNDR
		Get
			Return Me.dtGLCALNDR
		End Get
	End Property
	
	<System.ComponentModel.BrowsableAttribute(true),  _
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
	Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
		Get
			Return Me._schemaSerializationMode
		End Get
		Set
			Me._schemaSerializationMode = value
		End Set
	End Property
	
	<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Shadows ReadOnly Property Tables() As DataTableCollection
		Get
			Return MyBase.Tables
		End Get
	End Property
	
	<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Shadows ReadOnly Property Relations() As DataRelationCollection
		Get
			Return MyBase.Relations
		End Get
	End Property
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Sub InitializeDerivedDataSet()
		' Rebuilds the typed table the same way the public constructor does, but attaches no
		' schema-change handlers.
		Me.BeginInit
		Me.InitClass
		Me.EndInit
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Public Overrides Function Clone() As DataSet
		' MyBase.Clone copies structure only. The copy's cached field must be rebound to its own
		' table, and the serialization mode is copied separately.
		Dim cln As clsDsGLCALNDR = CType(MyBase.Clone,clsDsGLCALNDR)
		cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Function ShouldSerializeTables() As Boolean
		' Returning False keeps Tables and Relations out of designer serialization, because
		' InitClass recreates them.
		Return false
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Function ShouldSerializeRelations() As Boolean
		Return false
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            ' Reset drops the current tables before the rebuild, which follows the same
            ' scratch-DataSet route as the deserializing constructor.
            Me.Reset
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("GLCALNDR")) Is Nothing) Then
                Me.Tables.Add(New clsDbGLCALNDR.clsDtGLCALNDR(ds.Tables("GLCALNDR")))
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
            ' Without an embedded schema, the XML is read straight into the existing typed table.
            Me.ReadXml(reader)
            Me.InitVars
        End If
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Function GetSchemaSerializable() As XmlSchema
        Dim stream As New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' The stream is rewound so XmlSchema.Read parses the schema text just written.
        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Friend Overloads Sub InitVars()
		Me.InitVars(True)
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Friend Overloads Sub InitVars(ByVal initTable As Boolean)
		' A missing table yields Nothing. A table named GLCALNDR that is a plain DataTable makes
		' CType throw InvalidCastException.
		Me.dtGLCALNDR = CType(Me.Tables("GLCALNDR"),clsDbGLCALNDR.clsDtGLCALNDR)
		' A True argument also lets the table refresh its own column references.
		If (initTable = true) Then
			If (Not (Me.dtGLCALNDR) Is Nothing) Then
				Me.dtGLCALNDR.InitVars
			End If
		End If
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Private Sub InitClass()
		Me.DataSetName = "GLCALNDR"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/GLCALNDR.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        Me.dtGLCALNDR = New clsDbGLCALNDR.clsDtGLCALNDR()
        ' The table is added before the constructor attaches SchemaChanged, so this Add raises no
        ' handler.
        Me.Tables.Add(Me.dtGLCALNDR)
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Private Function ShouldSerializeGLCALNDR() As Boolean
		Return false
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Private Sub SchemaChanged(ByVal sender As Object, ByVal e As CollectionChangeEventArgs)
		' Only removals trigger a rebind, so dtGLCALNDR becomes Nothing once GLCALNDR is removed.
		If (e.Action = CollectionChangeAction.Remove) Then
			Me.InitVars
		End If
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	 Public Shared Function GetTypedDataSetSchema(xs As XmlSchemaSet) As XmlSchemaComplexType
        ' A throwaway instance supplies the namespace and schema. The returned type is a sequence
        ' of any element in that namespace.
        Dim ds As clsDsGLCALNDR = New clsDsGLCALNDR()
        Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
        Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
        Dim any As XmlSchemaAny = New XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        ' If the set already holds schemas for this namespace, each is written out and compared
        ' with this one. An identical match returns without adding, so the same schema is not
        ' added twice.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Lengths are compared first. The byte loop stops at the first differing byte,
                    ' so reaching the end of s1 means every byte matched.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso s1.ReadByte() = s2.ReadByte())


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when no schema exists for the namespace or none matched byte for byte.
        xs.Add(dsSchema)
        Return type
        
    End Function
	
	''' <summary>
	''' Signature for row-change handlers that receive the table's clsDtGLCALNDRRowChangeEventArgs.
	''' </summary>
	Public Delegate Sub GLCALNDRRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbGLCALNDR.clsDtGLCALNDRRowChangeEventArgs)
	
End Class
