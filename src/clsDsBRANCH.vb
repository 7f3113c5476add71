' Defines a DataSet that holds one typed branch table named "BRANCH", reached through the dtBRANCH
' field. Every way an instance is filled binds that field to the table found by name, through
' InitClass or InitVars: the plain constructor, deserialization, XML reading and cloning. When a
' schema is included, incoming data is first read into a plain DataSet. Its BRANCH table is
' wrapped in the typed table class, and the rest is then merged in. A handler on Tables and
' Relations rebinds the field whenever something is removed. GetSchemaSerializable and
' GetTypedDataSetSchema publish the schema for XML serialization.
Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema

Friend Class clsDsBRANCH
    Inherits DataSet

    ''' <summary>
    ''' Typed view of the "BRANCH" table. InitClass or InitVars sets it, and InitVars leaves it
    ''' Nothing when no table of that name exists.
    ''' </summary>
    Private dtBRANCH As clsDbBRANCH.clsDtBRANCH

    ''' <summary>
    ''' Held here because the override below replaces the base property. The field initializer makes
    ''' IncludeSchema the default, and Clone copies the current value to the new instance
    ''' explicitly.
    ''' </summary>
    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' InitClass runs inside BeginInit/EndInit, so the BRANCH table is added while the set is
        ' still initializing.
        Me.BeginInit()
        Me.InitClass()
        ' Handlers are attached only after InitClass. SchemaChanged reacts only to removals and
        ' rebinds dtBRANCH, so the field does not keep pointing at a table that has left the set.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged

        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' False defers building the schema, so this constructor decides below how to rebuild it
        ' from info.
        MyBase.New(info, context, False)
        ' A binary payload has its tables restored by the base already, so only the field needs
        ' binding. InitVars(False) skips the table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' An XML payload carries the schema text under the "XmlSchema" entry.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ' With the resolver cleared, reading the schema text does not resolve external
            ' resources.
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
            If Not (ds.Tables("BRANCH") Is Nothing) Then
                ' The plain table is wrapped in the typed class so this set holds a clsDtBRANCH.
                ' The Merge below then adds any other tables and columns the schema declared.
                MyBase.Tables.Add(New clsDbBRANCH.clsDtBRANCH(ds.Tables("BRANCH")))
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
            Me.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
        End If
        ' Data is loaded only after the schema steps above, so the tables it fills already exist.
        Me.GetSerializationData(info, context)

        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property BRANCH() As clsDbBRANCH.clsDtBRANCH
        Get
            Return Me.dtBRANCH
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return _schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            _schemaSerializationMode = value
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
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As DataSet
        ' The base clone yields the schema copy. InitVars then binds the field to the clone's own
        ' BRANCH table rather than to one from this instance.
        Dim cln As clsDsBRANCH = CType(MyBase.Clone, clsDsBRANCH)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning False keeps designer serialization from writing the Tables collection;
        ' Relations below is treated the same way.
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset empties the set first. Without it, adding the wrapped BRANCH table would clash
            ' by name with the one InitClass already added.
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If Not (ds.Tables("BRANCH") Is Nothing) Then
                MyBase.Tables.Add(New clsDbBRANCH.clsDtBRANCH(ds.Tables("BRANCH")))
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
            ' Without an included schema the XML reads straight into the existing tables, and
            ' InitVars then rebinds the field.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' Rewinding is required, because otherwise the reader would start at the end of what was
        ' just written and find no schema.
        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        ' This default overload also runs the table's own InitVars.
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
     Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' The lookup is by name, so the field becomes Nothing when no BRANCH table is present, and
        ' the table's InitVars is then skipped.
        Me.dtBRANCH = CType(MyBase.Tables("BRANCH"), clsDbBRANCH.clsDtBRANCH)
        If (initTable = True) Then
            If Not (Me.dtBRANCH Is Nothing) Then
                Me.dtBRANCH.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "BRANCH"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/BRANCH.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtBRANCH = New clsDbBRANCH.clsDtBRANCH()
        MyBase.Tables.Add(Me.dtBRANCH)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeBRANCH() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals rebind. An added table is not bound here, while a removed BRANCH table
        ' would otherwise stay referenced by dtBRANCH.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
        Dim ds As clsDsBRANCH = New clsDsBRANCH()
        Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
        Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
        Dim any As XmlSchemaAny = New XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        ' Existing schemas with the same target namespace are compared with this one as serialized
        ' bytes, so an identical schema is not added twice.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Lengths are checked first. For example, a 2,000-byte schema and a 2,010-byte
                    ' one are never compared byte by byte.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' The loop stops at the first differing byte or at the end of s1. Ending
                        ' with Position equal to Length means every byte matched.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when the namespace is absent from xs or when no existing schema matched byte for
        ' byte.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub BRANCHRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbBRANCH.clsDtBRANCHRowChangeEventArgs)

End Class
