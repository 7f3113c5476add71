' Typed DataSet that holds a single ACCOUNT table and keeps the dtACCOUNT field pointing at it.
' The default constructor builds the schema through InitClass. The serialization constructor and
' ReadXmlSerializable rebuild the schema from serialized or streamed XML. InitVars re-reads the
' field from Tables("ACCOUNT") after any path that may replace the table. SchemaChanged listens on
' the Tables and Relations collections and refreshes the field when something is removed.
' GetTypedDataSetSchema describes the set as an XML schema type and adds the set's schema to a
' schema set unless a byte-identical copy is already there.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml

Friend Class clsDsACCOUNT
    Inherits DataSet

    Private dtACCOUNT As clsDbACCOUNT.clsDtACCOUNT
    ''' <summary>
    ''' IncludeSchema means serialized output carries the schema along with the data. Clone copies
    ''' this field explicitly.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' BeginInit and EndInit bracket InitClass so that adding the table counts as part of
        ' initialization.
        Me.BeginInit()
        Me.InitClass()
        ' One handler is shared by both collections. It is attached after InitClass, so the
        ' initial table add never reaches it.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' The False argument tells the base class not to build the schema itself; the code below
        ' does that.
        MyBase.New(info, context, False)
        ' For binary payloads the base has already restored the tables, so only the field is
        ' rebound. Table column setup is skipped through InitVars(False), and the method returns
        ' early.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema arrives as an XML string stored under the "XmlSchema" key.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ' Setting XmlResolver to Nothing stops the reader from resolving external references
            ' named in the schema text.
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
            ' A plain ACCOUNT table is wrapped in the typed table class; if no table of that name
            ' exists, nothing is added.
            If (Not (ds.Tables("ACCOUNT")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbACCOUNT.clsDtACCOUNT(ds.Tables("ACCOUNT")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with preserveChanges False and MissingSchemaAction.Add brings in any other
            ' tables and schema items that the typed set lacks.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' With ExcludeSchema, the schema is read straight into this instance.
            Me.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
        End If
        ' Row data is loaded only after the schema is in place.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        ' The handlers are attached last, so the table adds above do not fire SchemaChanged.
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
     Public ReadOnly Property ACCOUNT() As clsDbACCOUNT.clsDtACCOUNT
        Get
            Return Me.dtACCOUNT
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
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As DataSet
        ' The base clone copies the structure into a new clsDsACCOUNT. InitVars then points the
        ' clone's field at its own table instead of this set's.
        Dim cln As clsDsACCOUNT = CType(MyBase.Clone, clsDsACCOUNT)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' On the IncludeSchema path, Reset empties this set. The XML is then read into a plain
        ' DataSet and rebuilt as in the serialization constructor.
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("ACCOUNT")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbACCOUNT.clsDtACCOUNT(ds.Tables("ACCOUNT")))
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
            ' Otherwise the XML is read into the existing typed schema, and the field is rebound
            ' afterwards.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' The stream is rewound so the reader parses the schema that was just written; otherwise
        ' it would start at the end and find nothing.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' If no ACCOUNT table exists, the field becomes Nothing. A table of that name that is not
        ' the typed class makes CType throw.
        Me.dtACCOUNT = CType(MyBase.Tables("ACCOUNT"), clsDbACCOUNT.clsDtACCOUNT)
        ' The table's own InitVars runs only when requested and only when the table exists.
        If (initTable = True) Then
            If (Not (Me.dtACCOUNT) Is Nothing) Then
                Me.dtACCOUNT.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' These names and this namespace form the XML identity used by serialization and by
        ' GetTypedDataSetSchema.
        Me.DataSetName = "ACCOUNT"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/ACCOUNT.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        Me.dtACCOUNT = New clsDbACCOUNT.clsDtACCOUNT()
        MyBase.Tables.Add(Me.dtACCOUNT)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeACCOUNT() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals matter; after ACCOUNT is removed, InitVars sets the field to Nothing.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        ' A throwaway instance supplies the namespace and the serialized schema.
        Dim ds As clsDsACCOUNT = New clsDsACCOUNT()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        ' The returned type is a sequence holding a single wildcard element limited to this set's
        ' namespace.
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' The set's schema is added only if no schema with the same target namespace serializes to
        ' identical bytes.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                    ' SetLength(0) clears s2 so each candidate schema is written from the start.
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' The loop stops at the first differing byte. For example, with both
                        ' streams 1200 bytes long and a mismatch at byte 40, it ends at position
                        ' 41, and the next schema is tried.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        ' Reaching the end of s1 means every byte matched, so the existing copy is
                        ' kept and the type is returned without adding anything.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' The Finally block closes both streams on every exit, including the early Return.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' No identical schema was found (or none shared the namespace), so this set's schema is
        ' added before returning.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' This is the handler signature for ACCOUNT row-change events, carrying the row and its
    ''' action.
    ''' </summary>
    Public Delegate Sub ACCOUNTRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbACCOUNT.clsDtACCOUNTRowChangeEventArgs)

End Class 'clsDsACCOUNT
