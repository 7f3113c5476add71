' Defines the SALESMAN table's 26 non-null columns and its typed row operations. InitClass creates
' and adds the columns in a fixed order, and AddSALESMANRow relies on that order when it fills
' ItemArray by position. InitVars binds the column fields by name after the schema is copied or
' loaded, e.g. by Clone or by clsDsSALESMAN. NewRowFromBuilder makes every row a clsDrSALESMAN.
' The four row-event overrides forward the base events as typed events carrying
' clsDtSALESMANRowChangeEventArgs.
Partial Friend NotInheritable Class clsDbSALESMAN
    
    Partial Friend Class clsDtSALESMAN
        Inherits TypedTableBase(Of clsDrSALESMAN)
        
        Public Overloads Function AddSALESMANRow( _
                    ByVal RECNUM As Integer,  _
                    ByVal COMPANY_ID As Integer,  _
                    ByVal BRANCH_ID As Integer,  _
                    ByVal ID As Integer,  _
                    ByVal CODE As String,  _
                    ByVal NAME As String,  _
                    ByVal TYPE As String,  _
                    ByVal COMM_PERCENT As Decimal,  _
                    ByVal COMM_TYPE As String,  _
                    ByVal LOW1 As Decimal,  _
                    ByVal HIGH1 As Decimal,  _
                    ByVal PERCENT1 As Decimal,  _
                    ByVal LOW2 As Decimal,  _
                    ByVal HIGH2 As Decimal,  _
                    ByVal PERCENT2 As Decimal,  _
                    ByVal LOW3 As Decimal,  _
                    ByVal HIGH3 As Decimal,  _
                    ByVal PERCENT3 As Decimal,  _
                    ByVal LOW4 As Decimal,  _
                    ByVal HIGH4 As Decimal,  _
                    ByVal PERCENT4 As Decimal,  _
                    ByVal LOW5 As Decimal,  _
                    ByVal HIGH5 As Decimal,  _
                    ByVal PERCENT5 As Decimal,  _
                    ByVal COMM_PER_SALE As Decimal,  _
                    ByVal inactive As String) As clsDrSALESMAN
            ' NewRow builds the row through NewRowFromBuilder, so the cast to clsDrSALESMAN holds;
            ' the row stays detached until Rows.Add.
            Dim rowclsDrSALESMAN As clsDrSALESMAN = CType(Me.NewRow,clsDrSALESMAN)
            ' Positions must follow InitClass's column order: RECNUM is index 0, COMM_PERCENT is
            ' index 7, LOW1 is index 9 and inactive is index 25. Swapping two arguments of the
            ' same type stores them in the wrong columns without any error.
            Dim columnValuesArray() As Object = New Object() {RECNUM, COMPANY_ID, BRANCH_ID, ID, CODE, NAME, TYPE, COMM_PERCENT, COMM_TYPE, LOW1, HIGH1, PERCENT1, LOW2, HIGH2, PERCENT2, LOW3, HIGH3, PERCENT3, LOW4, HIGH4, PERCENT4, LOW5, HIGH5, PERCENT5, COMM_PER_SALE, inactive}
            ' Each value is converted to its column's type, so an Integer given for a Decimal
            ' column is widened; a value that cannot be converted throws ArgumentException.
            rowclsDrSALESMAN.ItemArray = columnValuesArray
            ' Attaching the row raises SALESMANRowChanging and then SALESMANRowChanged, both with
            ' action Add.
            Me.Rows.Add(rowclsDrSALESMAN)
            Return rowclsDrSALESMAN
        End Function
        
        Public Overrides Function Clone() As DataTable
            ' The base Clone builds the copy through CreateInstance and copies the columns.
            ' InitVars then points the column fields at the clone's columns instead of this
            ' table's.
            Dim cln As clsDtSALESMAN = CType(MyBase.Clone,clsDtSALESMAN)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As DataTable
            ' Lets base operations such as Clone produce a clsDtSALESMAN instead of a plain
            ' DataTable.
            Return New clsDtSALESMAN
        End Function
        
        ''' <summary>
        ''' Each lookup is by column name; a name absent from Columns leaves that field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcRECNUM = MyBase.Columns("RECNUM")
            Me.m_dcCOMPANY_ID = MyBase.Columns("COMPANY_ID")
            Me.m_dcBRANCH_ID = MyBase.Columns("BRANCH_ID")
            Me.m_dcID = MyBase.Columns("ID")
            Me.m_dcCODE = MyBase.Columns("CODE")
            Me.m_dcNAME = MyBase.Columns("NAME")
            Me.m_dcTYPE = MyBase.Columns("TYPE")
            Me.m_dcCOMM_PERCENT = MyBase.Columns("COMM_PERCENT")
            Me.m_dcCOMM_TYPE = MyBase.Columns("COMM_TYPE")
            Me.m_dcLOW1 = MyBase.Columns("LOW1")
            Me.m_dcHIGH1 = MyBase.Columns("HIGH1")
            Me.m_dcPERCENT1 = MyBase.Columns("PERCENT1")
            Me.m_dcLOW2 = MyBase.Columns("LOW2")
            Me.m_dcHIGH2 = MyBase.Columns("HIGH2")
            Me.m_dcPERCENT2 = MyBase.Columns("PERCENT2")
            Me.m_dcLOW3 = MyBase.Columns("LOW3")
            Me.m_dcHIGH3 = MyBase.Columns("HIGH3")
            Me.m_dcPERCENT3 = MyBase.Columns("PERCENT3")
            Me.m_dcLOW4 = MyBase.Columns("LOW4")
            Me.m_dcHIGH4 = MyBase.Columns("HIGH4")
            Me.m_dcPERCENT4 = MyBase.Columns("PERCENT4")
            Me.m_dcLOW5 = MyBase.Columns("LOW5")
            Me.m_dcHIGH5 = MyBase.Columns("HIGH5")
            Me.m_dcPERCENT5 = MyBase.Columns("PERCENT5")
            Me.m_dcCOMM_PER_SALE = MyBase.Columns("COMM_PER_SALE")
            Me.m_dcinactive = MyBase.Columns("inactive")
        End Sub
        
        Private Sub InitClass()
            ' Every column is non-null and mapped as an XML element, and the order of the Add
            ' calls fixes each column's ItemArray index.
            Me.m_dcRECNUM = New DataColumn("RECNUM", GetType(Integer), Nothing, MappingType.Element)
            Me.m_dcRECNUM.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcRECNUM)
            Me.m_dcCOMPANY_ID = New DataColumn("COMPANY_ID", GetType(Integer), Nothing, MappingType.Element)
            Me.m_dcCOMPANY_ID.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcCOMPANY_ID)
            Me.m_dcBRANCH_ID = New DataColumn("BRANCH_ID", GetType(Integer), Nothing, MappingType.Element)
            Me.m_dcBRANCH_ID.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcBRANCH_ID)
            Me.m_dcID = New DataColumn("ID", GetType(Integer), Nothing, MappingType.Element)
            Me.m_dcID.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcID)
            Me.m_dcCODE = New DataColumn("CODE", GetType(String), Nothing, MappingType.Element)
            Me.m_dcCODE.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcCODE)
            Me.m_dcNAME = New DataColumn("NAME", GetType(String), Nothing, MappingType.Element)
            Me.m_dcNAME.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcNAME)
            Me.m_dcTYPE = New DataColumn("TYPE", GetType(String), Nothing, MappingType.Element)
            Me.m_dcTYPE.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcTYPE)
            Me.m_dcCOMM_PERCENT = New DataColumn("COMM_PERCENT", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcCOMM_PERCENT.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcCOMM_PERCENT)
            Me.m_dcCOMM_TYPE = New DataColumn("COMM_TYPE", GetType(String), Nothing, MappingType.Element)
            Me.m_dcCOMM_TYPE.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcCOMM_TYPE)
            Me.m_dcLOW1 = New DataColumn("LOW1", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcLOW1.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcLOW1)
            Me.m_dcHIGH1 = New DataColumn("HIGH1", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcHIGH1.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcHIGH1)
            Me.m_dcPERCENT1 = New DataColumn("PERCENT1", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcPERCENT1.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcPERCENT1)
            Me.m_dcLOW2 = New DataColumn("LOW2", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcLOW2.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcLOW2)
            Me.m_dcHIGH2 = New DataColumn("HIGH2", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcHIGH2.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcHIGH2)
            Me.m_dcPERCENT2 = New DataColumn("PERCENT2", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcPERCENT2.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcPERCENT2)
            Me.m_dcLOW3 = New DataColumn("LOW3", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcLOW3.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcLOW3)
            Me.m_dcHIGH3 = New DataColumn("HIGH3", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcHIGH3.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcHIGH3)
            Me.m_dcPERCENT3 = New DataColumn("PERCENT3", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcPERCENT3.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcPERCENT3)
            Me.m_dcLOW4 = New DataColumn("LOW4", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcLOW4.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcLOW4)
            Me.m_dcHIGH4 = New DataColumn("HIGH4", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcHIGH4.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcHIGH4)
            Me.m_dcPERCENT4 = New DataColumn("PERCENT4", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcPERCENT4.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcPERCENT4)
            Me.m_dcLOW5 = New DataColumn("LOW5", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcLOW5.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcLOW5)
            Me.m_dcHIGH5 = New DataColumn("HIGH5", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcHIGH5.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcHIGH5)
            Me.m_dcPERCENT5 = New DataColumn("PERCENT5", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcPERCENT5.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcPERCENT5)
            Me.m_dcCOMM_PER_SALE = New DataColumn("COMM_PER_SALE", GetType(Decimal), Nothing, MappingType.Element)
            Me.m_dcCOMM_PER_SALE.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcCOMM_PER_SALE)
            Me.m_dcinactive = New DataColumn("inactive", GetType(String), Nothing, MappingType.Element)
            Me.m_dcinactive.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcinactive)
        End Sub
        
        ''' <summary>
        ''' The returned row is detached and its cells hold DBNull until set; it joins the table
        ''' only through Rows.Add.
        ''' </summary>
        Public Function NewSALESMANRow() As clsDrSALESMAN
            Return CType(Me.NewRow,clsDrSALESMAN)
        End Function
        
        ''' <summary>
        ''' Every row the table creates comes from this override, which is why clsDrSALESMAN's
        ''' constructor can cast its table.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrSALESMAN(builder)
        End Function
        
        Protected Overrides Function GetRowType() As System.Type
            ' Tells the DataTable base which row type to use when it creates arrays of rows.
            Return GetType(clsDrSALESMAN)
        End Function
        
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base call runs first, so plain RowChanged subscribers see each change before
            ' SALESMANRowChanged handlers do.
            MyBase.OnRowChanged(e)
            RaiseEvent SALESMANRowChanged(Me, New clsDtSALESMANRowChangeEventArgs(CType(e.Row,clsDrSALESMAN), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            ' RowChanging fires before the change is applied; an exception thrown by a handler
            ' here stops the change.
            MyBase.OnRowChanging(e)
            RaiseEvent SALESMANRowChanging(Me, New clsDtSALESMANRowChangeEventArgs(CType(e.Row,clsDrSALESMAN), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            ' The row is already Deleted here, so handlers can read its values only through the
            ' Original version.
            MyBase.OnRowDeleted(e)
            RaiseEvent SALESMANRowDeleted(Me, New clsDtSALESMANRowChangeEventArgs(CType(e.Row,clsDrSALESMAN), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent SALESMANRowDeleting(Me, New clsDtSALESMANRowChangeEventArgs(CType(e.Row,clsDrSALESMAN), e.Action))
        End Sub
        
        Public Sub RemoveSALESMANRow(ByVal row As clsDrSALESMAN)
            ' Rows.Remove detaches the row outright instead of marking it Deleted, so it no longer
            ' appears with RowState Deleted for change tracking.
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Handler type for the four typed row events raised by the overrides above.
        ''' </summary>
        Public Delegate Sub SALESMANRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtSALESMANRowChangeEventArgs)
    End Class
    
End Class
