' Typed column access for the ACCOUNT table, plus an event-argument class for row changes. Each
' property reads or writes one cell of the underlying DataRow, using the column objects held by
' the row's owning table in m_dtACCOUNT, and converts the value with CType. SYNC_TOKEN and
' SYNC_NEW_REC also have IsXNull and SetXNull helpers, so callers can test for DBNull, or store
' it, before reading. The event-argument class pairs a row with the DataRowAction applied to it.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data


Partial Friend NotInheritable Class clsDbACCOUNT

    Partial Friend Class clsDrACCOUNT
        Inherits DataRow

        Public Property CO_EXT_ID() As Integer
            Get
                ' There is no DBNull guard here, so a null cell makes the CType conversion throw
                ' InvalidCastException directly to the caller.
                Return CType(Me(Me.m_dtACCOUNT.CO_EXT_IDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtACCOUNT.CO_EXT_IDColumn) = value
            End Set
        End Property

        Public Property SERVER_ERROR() As String
            Get
                Return CType(Me(Me.m_dtACCOUNT.SERVER_ERRORColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtACCOUNT.SERVER_ERRORColumn) = value
            End Set
        End Property

        Public Property SYNC_TOKEN() As Integer
            Get
                ' A DBNull cell makes the cast throw InvalidCastException. That exception is
                ' rethrown as StrongTypingException with the original kept as the inner exception.
                Try
                    Return CType(Me(Me.m_dtACCOUNT.SYNC_TOKENColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SYNC_TOKEN' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtACCOUNT.SYNC_TOKENColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Call this before reading SYNC_TOKEN to avoid the exception its getter raises on a null
        ''' cell.
        ''' </summary>
        Public Function IsSYNC_TOKENNull() As Boolean
            Return Me.IsNull(Me.m_dtACCOUNT.SYNC_TOKENColumn)
        End Function

        Public Sub SetSYNC_TOKENNull()
            ' Convert.DBNull is the DBNull.Value sentinel; storing it makes IsSYNC_TOKENNull
            ' return True.
            Me(Me.m_dtACCOUNT.SYNC_TOKENColumn) = Convert.DBNull
        End Sub

        Public Property SYNC_NEW_REC() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtACCOUNT.SYNC_NEW_RECColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SYNC_NEW_REC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtACCOUNT.SYNC_NEW_RECColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' This plays the same role for SYNC_NEW_REC as IsSYNC_TOKENNull does for SYNC_TOKEN.
        ''' </summary>
        Public Function IsSYNC_NEW_RECNull() As Boolean
            Return Me.IsNull(Me.m_dtACCOUNT.SYNC_NEW_RECColumn)
        End Function

        Public Sub SetSYNC_NEW_RECNull()
            Me(Me.m_dtACCOUNT.SYNC_NEW_RECColumn) = Convert.DBNull
        End Sub

    End Class 'clsDrACCOUNT

    Friend Class clsDtACCOUNTRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrACCOUNT
        Private eventAction As DataRowAction

        ''' <summary>
        ''' Both values are fixed here; the class exposes them only through read-only properties.
        ''' </summary>
        Public Sub New(ByVal row As clsDrACCOUNT, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrACCOUNT
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class 'clsDtACCOUNTRowChangeEventArgs

End Class 'clsDbACCOUNT
