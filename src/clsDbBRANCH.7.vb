' Nests a typed branch table, its row class and a row-change argument class. The table builds
' clsDrBRANCH rows through NewRowFromBuilder and GetRowType. After the base handling runs, it
' re-raises each row changing, changed, deleting and deleted notification as a BRANCH event that
' carries the cast row and the action. Each row caches its owning table in its constructor and
' reads and writes every field through that table's column objects. Only ACN, SYNC_TOKEN and
' SYNC_NEW_REC have IsNull and SetNull helpers, and only they turn a DBNull cast failure into
' StrongTypingException. The other getters cast directly and throw InvalidCastException on DBNull.
' RemoveBRANCHRow takes a row out of Rows outright.
Partial Friend NotInheritable Class clsDbBRANCH

    Partial Friend Class clsDtBRANCH
        Inherits TypedTableBase(Of clsDrBRANCH)

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrBRANCH(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrBRANCH)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent BRANCHRowChanged(Me, New clsDtBRANCHRowChangeEventArgs(CType(e.Row, clsDrBRANCH), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent BRANCHRowChanging(Me, New clsDtBRANCHRowChangeEventArgs(CType(e.Row, clsDrBRANCH), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent BRANCHRowDeleted(Me, New clsDtBRANCHRowChangeEventArgs(CType(e.Row, clsDrBRANCH), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent BRANCHRowDeleting(Me, New clsDtBRANCHRowChangeEventArgs(CType(e.Row, clsDrBRANCH), e.Action))
        End Sub

        Public Sub RemoveBRANCHRow(ByVal row As clsDrBRANCH)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub BRANCHRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtBRANCHRowChangeEventArgs)

    End Class

    Friend Class clsDrBRANCH
        Inherits DataRow

        Private m_dtBRANCH As clsDtBRANCH

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtBRANCH = CType((Me.Table), clsDtBRANCH)
        End Sub

        Public Property RECNUM() As Integer
            Get
                Return CType(Me(Me.m_dtBRANCH.RECNUMColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtBRANCH.RECNUMColumn) = value
            End Set
        End Property

        Public Property ID() As Integer
            Get
                Return CType(Me(Me.m_dtBRANCH.IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtBRANCH.IDColumn) = value
            End Set
        End Property

        Public Property DESC() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.DESCColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.DESCColumn) = value
            End Set
        End Property

        Public Property COMPANY_NAME() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.COMPANY_NAMEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.COMPANY_NAMEColumn) = value
            End Set
        End Property

        Public Property TRADING_NAME() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.TRADING_NAMEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.TRADING_NAMEColumn) = value
            End Set
        End Property

        Public Property ADDRESS1() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.ADDRESS1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.ADDRESS1Column) = value
            End Set
        End Property

        Public Property ADDRESS2() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.ADDRESS2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.ADDRESS2Column) = value
            End Set
        End Property

        Public Property SUBURB() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.SUBURBColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.SUBURBColumn) = value
            End Set
        End Property

        Public Property [STATE]() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.STATEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.STATEColumn) = value
            End Set
        End Property

        Public Property [POSTCODE]() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.POSTCODEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.POSTCODEColumn) = value
            End Set
        End Property

        Public Property PHONE() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.PHONEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.PHONEColumn) = value
            End Set
        End Property

        Public Property FAX() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.FAXColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.FAXColumn) = value
            End Set
        End Property

        Public Property EMAIL() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.EMAILColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.EMAILColumn) = value
            End Set
        End Property

        Public Property WEB() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.WEBColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.WEBColumn) = value
            End Set
        End Property

        Public Property ACN() As String
            Get
                Try
                    Return CType(Me(Me.m_dtBRANCH.ACNColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ACN' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.ACNColumn) = value
            End Set
        End Property

        Public Function IsACNNull() As Boolean
            Return Me.IsNull(Me.m_dtBRANCH.ACNColumn)
        End Function

        Public Sub SetACNNull()
            Me(Me.m_dtBRANCH.ACNColumn) = System.Convert.DBNull
        End Sub

        Public Property DEALER_LICENCE() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.DEALER_LICENCEColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.DEALER_LICENCEColumn) = value
            End Set
        End Property

        Public Property ABN() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.ABNColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.ABNColumn) = value
            End Set
        End Property

        Public Property [LOGO]() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.LOGOColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.LOGOColumn) = value
            End Set
        End Property

        Public Property MBR_NUMBER() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.MBR_NUMBERColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.MBR_NUMBERColumn) = value
            End Set
        End Property

        Public Property BGLOGO() As String
            Get
                Return CType(Me(Me.m_dtBRANCH.BGLOGOColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtBRANCH.BGLOGOColumn) = value
            End Set
        End Property

        Public Property SYNC_TOKEN() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtBRANCH.SYNC_TOKENColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SYNC_TOKEN' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtBRANCH.SYNC_TOKENColumn) = value
            End Set
        End Property

        Public Function IsSYNC_TOKENNull() As Boolean
            Return Me.IsNull(Me.m_dtBRANCH.SYNC_TOKENColumn)
        End Function

        Public Sub SetSYNC_TOKENNull()
            Me(Me.m_dtBRANCH.SYNC_TOKENColumn) = System.Convert.DBNull
        End Sub

        Public Property SYNC_NEW_REC() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtBRANCH.SYNC_NEW_RECColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SYNC_NEW_REC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtBRANCH.SYNC_NEW_RECColumn) = value
            End Set
        End Property

        Public Function IsSYNC_NEW_RECNull() As Boolean
            Return Me.IsNull(Me.m_dtBRANCH.SYNC_NEW_RECColumn)
        End Function

        Public Sub SetSYNC_NEW_RECNull()
            Me(Me.m_dtBRANCH.SYNC_NEW_RECColumn) = System.Convert.DBNull
        End Sub

    End Class

    Friend Class clsDtBRANCHRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrBRANCH

        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrBRANCH, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrBRANCH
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
