' Defines a typed DataSet holding one strongly typed table named EXI_QuoteDetails, plus the
' event-argument type its row-change events carry. The dataset keeps a cached reference to that
' table, which InitVars refreshes from the Tables collection. The schema is built in one of three
' ways: the default constructor calls InitClass; the serialization constructor rebuilds it from a
' SerializationInfo; and ReadXmlSerializable rebuilds it from XML. Each path finishes by rebinding
' the cached table. Removing a table or relation re-runs InitVars, so the cache never points at a
' table that has left the set.
Partial Friend NotInheritable Class clsDbEXI_QuoteDetails

#Region "Event argument class"
    ''' <summary>
    ''' Pairs one row with the DataRowAction that happened to it. Both values are fixed at
    ''' construction and exposed read-only; the EXI_QuoteDetailsRowChangeEventHandler delegate at
    ''' the end of this file receives it.
    ''' </summary>
    Friend Class clsDtEXI_QuoteDetailsRowChangeEventArgs

        Inherits System.EventArgs

        Private eventRow As clsDrEXI_QuoteDetails

        Private eventAction As System.Data.DataRowAction

        ''' <summary>
        ''' Stores whatever row is passed, including Nothing, without checking it against the
        ''' action.
        ''' </summary>
        Public Sub New(ByVal row As clsDrEXI_QuoteDetails, ByVal action As System.Data.DataRowAction)

            MyBase.New()

            Me.eventRow = row

            Me.eventAction = action

        End Sub

        '-----------------------------------------------------------------------------------------------------
        Public ReadOnly Property Row() As clsDrEXI_QuoteDetails

            Get

                Return Me.eventRow

            End Get

        End Property

        '-----------------------------------------------------------------------------------------------------
        Public ReadOnly Property Action() As System.Data.DataRowAction

            Get

                Return Me.eventAction

            End Get

        End Property

    End Class

#End Region

End Class


#Region "EXI_QuoteDetails Dataset"

''' <summary>
''' The typed DataSet itself; callers should reach the table through the EXI_QuoteDetails property
''' rather than by name.
''' </summary>
Friend Class clsDsEXI_QuoteDetails

    Inherits System.Data.DataSet

    ''' <summary>
    ''' Cached reference to the typed table, set only by InitVars and InitClass. It is Nothing when
    ''' Tables holds no table named EXI_QuoteDetails.
    ''' </summary>
    Private dtEXI_QuoteDetails As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails

    ''' <summary>
    ''' Starts as IncludeSchema; InitClass sets the same value again.
    ''' </summary>
    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()

        MyBase.New()

        ' BeginInit and EndInit bracket InitClass, so the table and dataset settings it creates
        ' are applied as one initialization.
        Me.BeginInit()

        Me.InitClass()

        ' One delegate serves both collections, and it is attached only after InitClass has built
        ' the schema.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged

        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler

        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler

        Me.EndInit()

    End Sub

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        ' Passing False tells the base constructor not to rebuild the schema itself; the branches
        ' below do that work.
        MyBase.New(info, context, False)

        Dim strSchema As String

        ' In binary form the base has already restored the tables, so InitVars(False) only rebinds
        ' the cached field without re-initializing the table's own members.
        If Me.IsBinarySerialized(info, context) Then

            Me.InitVars(False)

            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged

            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1

            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1

            Return    'Không cần đọc sơ đồ nếu chuỗi dữ liệu dạng nhị phân.

        End If



        ' The schema text is stored in the serialization data under the key XmlSchema.
        strSchema = CType(info.GetValue("XmlSchema", GetType(System.String)), System.String)

        ' With IncludeSchema, the schema is first read into a scratch DataSet, and its
        ' EXI_QuoteDetails table is wrapped in the typed class before being merged. Otherwise the
        ' schema is read straight into this instance.
        If Me.DetermineSchemaSerializationMode(info, context) = _
                    System.Data.SchemaSerializationMode.IncludeSchema Then

            Dim ds As System.Data.DataSet = New System.Data.DataSet

            ' Setting XmlResolver to Nothing stops the reader from fetching any external resources
            ' the schema refers to.
            ds.ReadXmlSchema(New System.Xml.XmlTextReader( _
                                        New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})

            ' If the schema has no EXI_QuoteDetails table, no typed table is added, and the cached
            ' field stays Nothing after InitVars.
            If (Not (ds.Tables("EXI_QuoteDetails")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails(ds.Tables("EXI_QuoteDetails")))
            End If

            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merging with MissingSchemaAction.Add brings in every other table and column from the
            ' scratch set. The typed table added just above is matched by name rather than
            ' duplicated.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' Runs after the merge so the cached field points at the table now held in Tables.
            Me.InitVars()

        Else

            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)) With {.XmlResolver = Nothing})

        End If

        ' Row data is loaded only after the schema exists, because the rows need their tables and
        ' columns in place first.
        Me.GetSerializationData(info, context)

        ' Attached last, so the table additions and merging above never call SchemaChanged.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged

        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler

        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler

    End Sub

    '-----------------------------------------------------------------------------------------------------
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility( _
        System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property EXI_QuoteDetails() As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails

        Get

            ' Returns the cached field rather than looking the table up, so it is only as current
            ' as the last InitVars call.
            Return Me.dtEXI_QuoteDetails

        End Get

    End Property

    '-----------------------------------------------------------------------------------------------------
    <System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute( _
        System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode

        Get

            ' Clone copies this per-instance value onto the clone explicitly.
            Return Me._schemaSerializationMode

        End Get

        Set(ByVal value As System.Data.SchemaSerializationMode)

            Me._schemaSerializationMode = value

        End Set

    End Property

    '-----------------------------------------------------------------------------------------------------
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
        System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection

        Get

            ' Shadows the base property only to hide it from designer serialization; it returns
            ' the same collection.
            Return MyBase.Tables

        End Get

    End Property

    '-----------------------------------------------------------------------------------------------------
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
        System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection

        Get

            Return MyBase.Relations

        End Get

    End Property

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()

        ' Called when the base needs a fresh schema; it repeats the default constructor's
        ' InitClass step inside the same BeginInit and EndInit pair.
        Me.BeginInit()
        InitClass()
        Me.EndInit()

    End Sub

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As System.Data.DataSet

        ' The cast works only because the base clone is created as this same derived type.
        Dim clonedDs As clsDsEXI_QuoteDetails = CType( _
                                MyBase.Clone, clsDsEXI_QuoteDetails)

        ' Without this call, the clone's cached field would still be Nothing even though its
        ' Tables holds a copied EXI_QuoteDetails table.
        clonedDs.InitVars()

        clonedDs.SchemaSerializationMode = Me.SchemaSerializationMode

        Return clonedDs

    End Function

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean

        ' Returning False keeps the designer from writing out table contents, since InitClass
        ' already recreates them.
        Return False

    End Function

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean

        Return False

    End Function

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)

        ' Mirrors the IncludeSchema logic of the serialization constructor, but reads from an
        ' XmlReader instead.
        If Me.DetermineSchemaSerializationMode(reader) = _
        System.Data.SchemaSerializationMode.IncludeSchema Then

            ' Reset clears the existing tables and rows, so incoming data is not mixed with what
            ' was loaded before.
            Me.Reset()

            Dim ds As System.Data.DataSet = New System.Data.DataSet

            ds.ReadXml(reader)

            If (Not (ds.Tables("EXI_QuoteDetails")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails(ds.Tables("EXI_QuoteDetails")))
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

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema

        ' The schema is written into memory and parsed back to produce an XmlSchema object.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream

        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))

        ' Rewinding is required; otherwise the reader would start at the end of the written stream
        ' and find nothing.
        stream.Position = 0

        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)

    End Function

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()

        ' Same as InitVars(True), which also re-initializes the table's own members.
        Me.InitVars(True)

    End Sub

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars(ByVal initTable As Boolean)

        ' A table with this name that is not the typed class makes CType throw
        ' InvalidCastException; a missing table gives Nothing.
        Me.dtEXI_QuoteDetails = CType(MyBase.Tables("EXI_QuoteDetails"), clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails)

        ' Only the binary deserialization path passes False.
        If (initTable = True) Then
            If (Not (Me.dtEXI_QuoteDetails) Is Nothing) Then
                Me.dtEXI_QuoteDetails.InitVars()
            End If
        End If

    End Sub

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()

        Me.DataSetName = "EXI_QuoteDetails"
        Me.Prefix = ""
        ' This namespace is also what GetTypedDataSetSchema puts on its any element.
        Me.Namespace = "http://tempuri.org/EXI_QuoteDetails.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

        Me.dtEXI_QuoteDetails = New clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetails
        MyBase.Tables.Add(Me.dtEXI_QuoteDetails)

    End Sub

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeEXI_QuoteDetails() As Boolean

        ' The designer finds this method by the EXI_QuoteDetails property's name; returning False
        ' keeps that property out of designer serialization.
        Return False

    End Function

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)

        ' Only removals matter, because an added table never invalidates the cached field. Add and
        ' Refresh actions are ignored.
        If e.Action = System.ComponentModel.CollectionChangeAction.Remove Then
            Me.InitVars()
        End If

    End Sub

    '-----------------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType

        ' Returns a complex type whose single sequence holds an any element in the dataset's
        ' namespace. The dataset's own schema is added to xs unless an identical one is already
        ' registered there.
        Dim ds As clsDsEXI_QuoteDetails = New clsDsEXI_QuoteDetails
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence
        Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny

        any1.Namespace = ds.Namespace
        sequence.Items.Add(any1)
        type.Particle = sequence

        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable

        ' Each schema already registered under the same target namespace is serialized and
        ' compared byte for byte with the dataset's schema.
        If xs.Contains(dsSchema.TargetNamespace) Then

            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream

            Try

                Dim schema As System.Xml.Schema.XmlSchema = Nothing

                dsSchema.Write(s1)

                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator()

                While schemas.MoveNext()

                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)

                    ' Clears the previous candidate's bytes so each comparison starts from an
                    ' empty stream.
                    s2.SetLength(0)

                    schema.Write(s2)

                    ' Comparing lengths first skips the byte loop for schemas that cannot match.
                    If (s1.Length = s2.Length) Then

                        s1.Position = 0

                        s2.Position = 0

                        ' The loop stops at the end of s1 or at the first differing byte. With two
                        ' 500-byte streams that differ at byte 10, s1 stops at position 11, so
                        ' that candidate is rejected.
                        While (s1.Position <> s1.Length AndAlso s1.ReadByte() = s2.ReadByte())


                        End While

                        ' Because the lengths are equal, reaching the end of s1 means every byte
                        ' matched, so the existing schema is reused and nothing is added.
                        If (s1.Position = s1.Length) Then

                            Return type

                        End If

                    End If

                End While

            Finally

                If (Not (s1) Is Nothing) Then

                    s1.Close()

                End If

                If (Not (s2) Is Nothing) Then

                    s2.Close()

                End If

            End Try

        End If

        ' Reached when the namespace is absent from xs or no registered schema matched exactly.
        xs.Add(dsSchema)

        Return type

    End Function

    '-----------------------------------------------------------------------------------------------------
    Public Delegate Sub EXI_QuoteDetailsRowChangeEventHandler(ByVal sender As Object, _
                    ByVal e As clsDbEXI_QuoteDetails.clsDtEXI_QuoteDetailsRowChangeEventArgs)
    '-----------------------------------------------------------------------------------------------------

End Class

#End Region
'------------------------------------------------------------------------------------------------------------------------------------------
