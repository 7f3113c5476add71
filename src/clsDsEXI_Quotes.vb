' Wraps the typed quote table in a DataSet so it can be created, cloned and serialized while
' keeping its typed classes. The parameterless constructor runs InitClass between BeginInit and
' EndInit to add the single table, then hooks SchemaChanged so that removing a table or relation
' refreshes the cached table field through InitVars. The deserialization constructor and
' ReadXmlSerializable first read into a plain DataSet and re-wrap its EXI_Quotes table in the
' typed class. They then copy the dataset properties, merge the data in and refresh the cache.
' GetTypedDataSetSchema supplies a schema type for the dataset and adds its schema to a set unless
' a byte-identical one is already there.
Option Explicit On

Imports System.Runtime.Serialization
Imports System.Xml

Friend Class clsDsEXI_Quotes
    Inherits DataSet

    ''' <summary>
    ''' Cached table returned by EXI_Quotes; InitVars keeps it in step with Tables("EXI_Quotes"),
    ''' and it becomes Nothing if that table is absent.
    ''' </summary>
    Private dtEXI_Quotes As clsDbEXI_Quotes.clsDtEXI_Quotes

    ''' <summary>
    ''' IncludeSchema by default, so serialized output carries the schema that the reading paths
    ''' below look for.
    ''' </summary>
    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    ''' <summary>
    ''' Handlers are attached after InitClass, so adding the table during setup does not trigger
    ''' SchemaChanged.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' False tells the base constructor not to build the schema itself; the code below does it.
        MyBase.New(info, context, False)
        ' On the binary path the base has already restored the tables, so only the cached field is
        ' refreshed, with False skipping the table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema text travels in the serialization data under the "XmlSchema" key.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' The schema is read into a throwaway DataSet first so EXI_Quotes can be replaced by the
        ' typed class before rows arrive; merging into a plain table would lose the typed rows.
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ' A Nothing XmlResolver stops the reader from fetching external resources referenced
            ' in the schema text.
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
            If (Not (ds.Tables("EXI_Quotes")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbEXI_Quotes.clsDtEXI_Quotes(ds.Tables("EXI_Quotes")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' preserveChanges False with MissingSchemaAction.Add brings over any tables or columns
            ' not yet present along with the data.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' Run after the merge so the cached field and the table's column references point at
            ' the final objects.
            Me.InitVars()
        Else
            ' Without an embedded schema, the schema text is read straight into this dataset.
            Me.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})
        End If
        ' Row data is loaded only after the schema exists, so values land in the typed columns.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property EXI_Quotes() As clsDbEXI_Quotes.clsDtEXI_Quotes
        Get
            Return dtEXI_Quotes
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(True)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property Tables() As DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property Relations() As DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Public Overrides Function Clone() As DataSet
        ' The base clone brings the schema and typed table; InitVars points the clone's cache at
        ' its own table, and the schema mode is copied explicitly.
        Dim cln As clsDsEXI_Quotes = CType(MyBase.Clone, clsDsEXI_Quotes)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' False keeps designers from writing the tables out, since InitClass recreates them.
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Reader-based counterpart of the deserialization constructor; Reset drops the existing
        ' tables before the typed one is added again.
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("EXI_Quotes")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbEXI_Quotes.clsDtEXI_Quotes(ds.Tables("EXI_Quotes")))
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
            ' Without an embedded schema, data is read into the table that construction already
            ' created, then the cache is refreshed.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' Writes the schema into memory and parses it back as an XmlSchema; rewinding to 0 is
        ' needed or the read would start at the end of the stream.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub InitVars(ByVal initTable As Boolean)
        ' CType yields Nothing when no EXI_Quotes table exists; a present table that is not the
        ' typed class makes the cast throw.
        dtEXI_Quotes = CType(MyBase.Tables("EXI_Quotes"), clsDbEXI_Quotes.clsDtEXI_Quotes)
        If (initTable = True) Then
            If (Not (dtEXI_Quotes) Is Nothing) Then
                dtEXI_Quotes.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitClass()
        Me.DataSetName = "EXI_Quotes"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/EXI_Quotes.xsd"
        ' Turns on the not-null checks for RecordID and IsRivetQuote.
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        dtEXI_Quotes = New clsDbEXI_Quotes.clsDtEXI_Quotes()
        MyBase.Tables.Add(dtEXI_Quotes)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Function ShouldSerializeEXI_Quotes() As Boolean
        ' Returning False keeps designer serialization from writing the EXI_Quotes property.
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals matter, because the cached field could otherwise keep pointing at a table
        ' that is no longer in the dataset.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        ' A temporary instance supplies the namespace and the schema produced by
        ' GetSchemaSerializable.
        Dim ds As clsDsEXI_Quotes = New clsDsEXI_Quotes()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        ' The type is a sequence holding an any element in the dataset's namespace, so content is
        ' checked against the schema added to xs.
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Schemas already in the set for this namespace are compared byte by byte, to avoid adding
        ' a duplicate.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Schemas of different lengths cannot match, so only equal-length ones are
                    ' compared.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Advances while bytes agree; reaching the end of s1 means every byte
                        ' matched.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        ' An identical schema is already present, so the type is returned without
                        ' adding another.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' Both streams are closed on every path, including the early return above.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no identical schema exists, either because the namespace is new or because
        ' every existing schema differs.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Delegate for handlers of the typed row-change events, taking the table's event-args class.
    ''' </summary>
    Public Delegate Sub EXI_QuotesRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbEXI_Quotes.clsDtEXI_QuotesRowChangeEventArgs)
End Class
