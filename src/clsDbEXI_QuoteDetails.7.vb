' Provides a record-existence check against the EXI_QuoteDetails SQL Server table, plus a typed
' DataTable and DataRow pair that mirror that table's nine columns in memory. The table class
' builds its columns once in InitClass and caches each DataColumn in a field. InitVars re-binds
' those fields by column name whenever the columns come from elsewhere: a clone or
' deserialization. Each row caches its owning table so its typed properties can index by those
' cached columns. Row add, change and delete notifications flow from DataTable's overrides into
' the table's typed events.
Option Strict Off

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbEXI_QuoteDetails

#Region " Methods "

    ''' <summary>
    ''' Returns True when at least one EXI_QuoteDetails row has the given RecordID and False when
    ''' the count is zero. It opens its own connection from g_strConnectionString and disposes it on
    ''' exit. Any failure, including connection or SQL errors, is rethrown as an
    ''' ApplicationException whose message starts with this method's name, with the original
    ''' exception as InnerException.
    ''' </summary>
    Friend Shared Function CheckExistingByRecID(ByVal guidRecID As Guid) As Boolean
        Try
            ' The id travels as the @RecordID parameter rather than being concatenated into the
            ' SQL text.
            Dim strSQL As String = "SELECT COUNT([RecordID]) FROM [EXI_QuoteDetails] " & _
                " WHERE RecordID=@RecordID"
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    cmdSQL.Parameters.Add(New SqlParameter("@RecordID", guidRecID))
                    Dim intRowCnt As Integer
                    ' ExecuteScalar returns Object; storing it in an Integer relies on the
                    ' implicit narrowing conversion allowed by Option Strict Off at the top of the
                    ' file.
                    intRowCnt = cmdSQL.ExecuteScalar
                    If intRowCnt > 0 Then Return True
                    Return False
                End Using
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDbEXI_QuoteDetails.CheckExistingByRecID: Error retrieving data " & _
                                           "from table ""EXI_QuoteDetails"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " EXI_QuoteDetails Typed DataTable "

    ''' <summary>
    ''' Typed table whose rows are always clsDrEXI_QuoteDetails because of the NewRowFromBuilder and
    ''' GetRowType overrides below.
    ''' </summary>
    Friend Class clsDtEXI_QuoteDetails
        Inherits TypedTableBase(Of clsDrEXI_QuoteDetails)

#Region " Columns "

        ''' <summary>
        ''' These fields are the lookup keys every typed row property uses. They are filled by
        ''' InitClass for a fresh table, or by InitVars for a table whose columns already exist.
        ''' </summary>
        Private m_dcRecordID As DataColumn
        Private m_dcQuoteRecordID As DataColumn
        Private m_dcServiceCode As DataColumn
        Private m_dcProductID As DataColumn
        Private m_dcItemCode As DataColumn
        Private m_dcDescription As DataColumn
        Private m_dcQuantity As DataColumn
        Private m_dcDateEntered As DataColumn
        Private m_dcTransLID As DataColumn

#End Region

#Region " New/Init "

        ''' <summary>
        ''' BeginInit and EndInit bracket InitClass so the column additions are treated as one
        ''' initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "EXI_QuoteDetails"
            Me.BeginInit()
            InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from another table: name, prefix and capacity, plus
        ''' case sensitivity, locale and namespace when they differ from the source's DataSet. It
        ''' creates no columns and leaves the column fields unset. The source table must belong to a
        ''' DataSet, because table.DataSet is dereferenced without a check.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Prefix = table.Prefix
            MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the serialized columns, and InitVars then points the
        ''' cached fields at them by name.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

#End Region

#Region " Properties "

        Public ReadOnly Property RecordIDColumn() As DataColumn
            Get
                Return m_dcRecordID
            End Get
        End Property

        Public ReadOnly Property QuoteRecordIDColumn() As DataColumn
            Get
                Return m_dcQuoteRecordID
            End Get
        End Property

        Public ReadOnly Property ServiceCodeColumn() As DataColumn
            Get
                Return m_dcServiceCode
            End Get
        End Property

        Public ReadOnly Property ProductIDColumn() As DataColumn
            Get
                Return m_dcProductID
            End Get
        End Property

        Public ReadOnly Property ItemCodeColumn() As DataColumn
            Get
                Return m_dcItemCode
            End Get
        End Property

        Public ReadOnly Property DescriptionColumn() As DataColumn
            Get
                Return m_dcDescription
            End Get
        End Property

        Public ReadOnly Property QuantityColumn() As DataColumn
            Get
                Return m_dcQuantity
            End Get
        End Property

        Public ReadOnly Property DateEnteredColumn() As DataColumn
            Get
                Return m_dcDateEntered
            End Get
        End Property

        Public ReadOnly Property TransLIDColumn() As DataColumn
            Get
                Return m_dcTransLID
            End Get
        End Property

        ''' <summary>
        ''' Row count including rows marked Deleted, since it reads Rows.Count directly.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the given position to the typed row; an index outside 0 to Count - 1
        ''' throws from the Rows collection.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrEXI_QuoteDetails
            Get
                Return CType(Me.Rows(index), clsDrEXI_QuoteDetails)
            End Get
        End Property

#End Region

#Region " Events "

        ''' <summary>
        ''' All four typed events share this handler signature, whose arguments carry the typed row
        ''' and the DataRowAction.
        ''' </summary>
        Public Delegate Sub EXI_QuoteDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtEXI_QuoteDetailsRowChangeEventArgs)

        Public Event EXI_QuoteDetailsRowChanging As EXI_QuoteDetailsRowChangeEventHandler

        Public Event EXI_QuoteDetailsRowChanged As EXI_QuoteDetailsRowChangeEventHandler

        Public Event EXI_QuoteDetailsRowDeleting As EXI_QuoteDetailsRowChangeEventHandler

        Public Event EXI_QuoteDetailsRowDeleted As EXI_QuoteDetailsRowChangeEventHandler


#End Region

#Region " CRUD "

        Public Overloads Sub AddEXI_QuoteDetailsRow(ByVal row As clsDrEXI_QuoteDetails)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds a row in one call. Values are assigned positionally through ItemArray, so the
        ''' array order below must match the column order created in InitClass. For example,
        ''' position 3 lands in ProductID and position 8 in TransLID. Swapping two same-typed
        ''' arguments would silently store them in the wrong columns.
        ''' </summary>
        Public Overloads Function AddEXI_QuoteDetailsRow( _
                            ByVal RecordID As Guid, _
                            ByVal QuoteRecordID As Guid, _
                            ByVal ServiceCode As String, _
                            ByVal ProductID As Integer, _
                            ByVal ItemCode As String, _
                            ByVal Description As String, _
                            ByVal Quantity As Integer, _
                            ByVal DateEntered As Date, _
                            ByVal TransLID As Integer _
                          ) As clsDrEXI_QuoteDetails
            Dim rowclsDrEXI_QuoteDetails As clsDrEXI_QuoteDetails = CType(Me.NewRow, clsDrEXI_QuoteDetails)
            ' Parameters are non-nullable types, so this overload cannot set a column to DBNull.
            ' Use NewEXI_QuoteDetailsRow and the SetXNull methods for that.
            Dim columnValuesArray() As Object = New Object() {RecordID, QuoteRecordID, ServiceCode, ProductID, ItemCode, Description, Quantity, DateEntered, TransLID}
            rowclsDrEXI_QuoteDetails.ItemArray = columnValuesArray
            ' Adding raises the RowChanging and RowChanged events with Action Add. It fails if the
            ' row already belongs to a table.
            Me.Rows.Add(rowclsDrEXI_QuoteDetails)
            Return rowclsDrEXI_QuoteDetails
        End Function

#End Region

#Region " Functions "

        ''' <summary>
        ''' The base Clone copies the schema into a new instance obtained through CreateInstance.
        ''' The clone's column fields still need InitVars to reference the clone's own columns;
        ''' otherwise its typed properties would index with Nothing.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtEXI_QuoteDetails = CType(MyBase.Clone, clsDtEXI_QuoteDetails)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets DataTable's own Clone and Copy produce this typed class instead of a plain
        ''' DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtEXI_QuoteDetails()
        End Function

        ''' <summary>
        ''' Looks columns up by name, so a table lacking any of these names leaves that field
        ''' Nothing instead of throwing here.
        ''' </summary>
        Friend Sub InitVars()
            m_dcRecordID = MyBase.Columns("RecordID")
            m_dcQuoteRecordID = MyBase.Columns("QuoteRecordID")
            m_dcServiceCode = MyBase.Columns("ServiceCode")
            m_dcProductID = MyBase.Columns("ProductID")
            m_dcItemCode = MyBase.Columns("ItemCode")
            m_dcDescription = MyBase.Columns("Description")
            m_dcQuantity = MyBase.Columns("Quantity")
            m_dcDateEntered = MyBase.Columns("DateEntered")
            m_dcTransLID = MyBase.Columns("TransLID")
        End Sub

        ''' <summary>
        ''' Column order here defines the ItemArray positions used by AddEXI_QuoteDetailsRow.
        ''' RecordID is the only column that rejects DBNull; the other eight accept it. No default
        ''' values or expressions are set.
        ''' </summary>
        Private Sub InitClass()
            m_dcRecordID = New DataColumn("RecordID", GetType(Guid), Nothing, System.Data.MappingType.Element)
            m_dcRecordID.AllowDBNull = False
            MyBase.Columns.Add(m_dcRecordID)
            m_dcQuoteRecordID = New DataColumn("QuoteRecordID", GetType(Guid), Nothing, System.Data.MappingType.Element)
            m_dcQuoteRecordID.AllowDBNull = True
            MyBase.Columns.Add(m_dcQuoteRecordID)
            m_dcServiceCode = New DataColumn("ServiceCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcServiceCode.AllowDBNull = True
            MyBase.Columns.Add(m_dcServiceCode)
            m_dcProductID = New DataColumn("ProductID", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcProductID.AllowDBNull = True
            MyBase.Columns.Add(m_dcProductID)
            m_dcItemCode = New DataColumn("ItemCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcItemCode.AllowDBNull = True
            MyBase.Columns.Add(m_dcItemCode)
            m_dcDescription = New DataColumn("Description", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcDescription.AllowDBNull = True
            MyBase.Columns.Add(m_dcDescription)
            m_dcQuantity = New DataColumn("Quantity", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcQuantity.AllowDBNull = True
            MyBase.Columns.Add(m_dcQuantity)
            m_dcDateEntered = New DataColumn("DateEntered", GetType(Date), Nothing, System.Data.MappingType.Element)
            m_dcDateEntered.AllowDBNull = True
            MyBase.Columns.Add(m_dcDateEntered)
            m_dcTransLID = New DataColumn("TransLID", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcTransLID.AllowDBNull = True
            MyBase.Columns.Add(m_dcTransLID)
        End Sub

        ''' <summary>
        ''' The cast holds because NewRow goes through NewRowFromBuilder below. The returned row is
        ''' detached until passed to AddEXI_QuoteDetailsRow.
        ''' </summary>
        Public Function NewEXI_QuoteDetailsRow() As clsDrEXI_QuoteDetails
            Return CType(Me.NewRow, clsDrEXI_QuoteDetails)
        End Function

        ''' <summary>
        ''' Called by NewRow, and when rows are loaded or cloned, so every row in this table is the
        ''' typed row class.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrEXI_QuoteDetails(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrEXI_QuoteDetails)
        End Function

        ''' <summary>
        ''' Each of these four overrides runs the base handler first and then raises the matching
        ''' typed event with the same row and action. The cast of e.Row assumes every row is the
        ''' typed class, which NewRowFromBuilder ensures.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent EXI_QuoteDetailsRowChanged(Me, New clsDtEXI_QuoteDetailsRowChangeEventArgs(CType(e.Row, clsDrEXI_QuoteDetails), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent EXI_QuoteDetailsRowChanging(Me, New clsDtEXI_QuoteDetailsRowChangeEventArgs(CType(e.Row, clsDrEXI_QuoteDetails), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent EXI_QuoteDetailsRowDeleted(Me, New clsDtEXI_QuoteDetailsRowChangeEventArgs(CType(e.Row, clsDrEXI_QuoteDetails), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent EXI_QuoteDetailsRowDeleting(Me, New clsDtEXI_QuoteDetailsRowChangeEventArgs(CType(e.Row, clsDrEXI_QuoteDetails), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove detaches the row immediately rather than marking it Deleted, so no delete is
        ''' recorded for a later database update.
        ''' </summary>
        Public Sub RemoveEXI_QuoteDetailsRow(ByVal row As clsDrEXI_QuoteDetails)
            Me.Rows.Remove(row)
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Strongly typed row. Each nullable column gets a getter that throws on DBNull, an IsXNull
    ''' check and a SetXNull method. Callers should test IsXNull before reading a column that may be
    ''' empty.
    ''' </summary>
    Friend Class clsDrEXI_QuoteDetails
        Inherits DataRow

        ''' <summary>
        ''' Cached typed owner table, captured once at construction so property access avoids a cast
        ''' per call.
        ''' </summary>
        Private m_dtEXI_QuoteDetails As clsDtEXI_QuoteDetails

#Region " New/Init "

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The cast succeeds only when the builder comes from clsDtEXI_QuoteDetails, which is
            ' where NewRowFromBuilder creates these rows.
            m_dtEXI_QuoteDetails = CType(Me.Table, clsDtEXI_QuoteDetails)
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' No DBNull guard is needed here because the RecordID column is declared with AllowDBNull
        ''' False.
        ''' </summary>
        Public Property RecordID() As Guid
            Get
                Return CType(Me(m_dtEXI_QuoteDetails.RecordIDColumn), Guid)
            End Get
            Set(ByVal value As Guid)
                Me(m_dtEXI_QuoteDetails.RecordIDColumn) = value
            End Set
        End Property

        Public Property QuoteRecordID() As Guid
            Get
                Try
                    ' When the column holds DBNull, the cast raises InvalidCastException. It is
                    ' turned into a StrongTypingException whose message is fixed text, not derived
                    ' from TableName.
                    Return CType(Me(m_dtEXI_QuoteDetails.QuoteRecordIDColumn), Guid)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'QuoteRecordID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Guid)
                Me(m_dtEXI_QuoteDetails.QuoteRecordIDColumn) = value
            End Set
        End Property

        Public Function IsQuoteRecordIDNull() As Boolean
            Return Me.IsNull(m_dtEXI_QuoteDetails.QuoteRecordIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull; reading QuoteRecordID afterwards throws until a value is assigned again.
        ''' </summary>
        Public Sub SetQuoteRecordIDNull()
            Me(m_dtEXI_QuoteDetails.QuoteRecordIDColumn) = System.Convert.DBNull
        End Sub

        Public Property ServiceCode() As String
            Get
                Try
                    ' A DBNull cell makes the string conversion throw, rather than returning
                    ' Nothing or an empty string.
                    Return CType(Me(m_dtEXI_QuoteDetails.ServiceCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ServiceCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(m_dtEXI_QuoteDetails.ServiceCodeColumn) = value
            End Set
        End Property

        Public Function IsServiceCodeNull() As Boolean
            Return Me.IsNull(m_dtEXI_QuoteDetails.ServiceCodeColumn)
        End Function

        Public Sub SetServiceCodeNull()
            Me(m_dtEXI_QuoteDetails.ServiceCodeColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductID() As Integer
            Get
                Try
                    ' The integer getters for ProductID, Quantity and TransLID throw on DBNull
                    ' rather than returning zero. Zero and empty stay distinguishable only through
                    ' IsProductIDNull and the other IsXNull methods.
                    Return CType(Me(m_dtEXI_QuoteDetails.ProductIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ProductID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(m_dtEXI_QuoteDetails.ProductIDColumn) = value
            End Set
        End Property

        Public Function IsProductIDNull() As Boolean
            Return Me.IsNull(m_dtEXI_QuoteDetails.ProductIDColumn)
        End Function

        Public Sub SetProductIDNull()
            Me(m_dtEXI_QuoteDetails.ProductIDColumn) = System.Convert.DBNull
        End Sub

        Public Property ItemCode() As String
            Get
                Try
                    Return CType(Me(m_dtEXI_QuoteDetails.ItemCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(m_dtEXI_QuoteDetails.ItemCodeColumn) = value
            End Set
        End Property

        Public Function IsItemCodeNull() As Boolean
            Return Me.IsNull(m_dtEXI_QuoteDetails.ItemCodeColumn)
        End Function

        Public Sub SetItemCodeNull()
            Me(m_dtEXI_QuoteDetails.ItemCodeColumn) = System.Convert.DBNull
        End Sub

        Public Property Description() As String
            Get
                Try
                    Return CType(Me(m_dtEXI_QuoteDetails.DescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Description' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(m_dtEXI_QuoteDetails.DescriptionColumn) = value
            End Set
        End Property

        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(m_dtEXI_QuoteDetails.DescriptionColumn)
        End Function

        Public Sub SetDescriptionNull()
            Me(m_dtEXI_QuoteDetails.DescriptionColumn) = System.Convert.DBNull
        End Sub

        Public Property Quantity() As Integer
            Get
                Try
                    Return CType(Me(m_dtEXI_QuoteDetails.QuantityColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Quantity' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(m_dtEXI_QuoteDetails.QuantityColumn) = value
            End Set
        End Property

        Public Function IsQuantityNull() As Boolean
            Return Me.IsNull(m_dtEXI_QuoteDetails.QuantityColumn)
        End Function

        Public Sub SetQuantityNull()
            Me(m_dtEXI_QuoteDetails.QuantityColumn) = System.Convert.DBNull
        End Sub

        Public Property DateEntered() As Date
            Get
                Try
                    ' DateEntered follows the same rule: DBNull throws rather than yielding a
                    ' default Date.
                    Return CType(Me(m_dtEXI_QuoteDetails.DateEnteredColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DateEntered' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(m_dtEXI_QuoteDetails.DateEnteredColumn) = value
            End Set
        End Property

        Public Function IsDateEnteredNull() As Boolean
            Return Me.IsNull(m_dtEXI_QuoteDetails.DateEnteredColumn)
        End Function

        Public Sub SetDateEnteredNull()
            Me(m_dtEXI_QuoteDetails.DateEnteredColumn) = System.Convert.DBNull
        End Sub

        Public Property TransLID() As Integer
            Get
                Try
                    Return CType(Me(m_dtEXI_QuoteDetails.TransLIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TransLID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(m_dtEXI_QuoteDetails.TransLIDColumn) = value
            End Set
        End Property

        Public Function IsTransLIDNull() As Boolean
            Return Me.IsNull(m_dtEXI_QuoteDetails.TransLIDColumn)
        End Function

        Public Sub SetTransLIDNull()
            ' The last SetXNull mirrors the others; the column accepts DBNull because InitClass
            ' sets AllowDBNull True for TransLID.
            Me(m_dtEXI_QuoteDetails.TransLIDColumn) = System.Convert.DBNull
        End Sub


#End Region

    End Class


#End Region

End Class
