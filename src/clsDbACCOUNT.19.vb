Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbACCOUNT

    Partial Friend Class clsDrACCOUNT
        Inherits DataRow

        ''' <summary>
        ''' Integer getters use CType with Option Strict Off, so any boxed number or numeric text in
        ''' the cell is converted rather than rejected. For example, a boxed Decimal 2.5 reads as 2
        ''' and 3.5 reads as 4, because Visual Basic rounds halves to the even integer.
        ''' </summary>
        Public Property BRANCH_ID() As Integer
            Get
                ' CType from the boxed cell value uses the Visual Basic runtime conversion. A
                ' DBNull cell throws a bare InvalidCastException here, not StrongTypingException,
                ' because this getter has no guard. The same holds for every unguarded getter
                ' below.
                Return CType(Me(m_dtACCOUNT.BRANCH_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' Writing through the DataRow indexer raises the table's column-change events and
                ' records the change. A row that was Unchanged becomes Modified, so a later
                ' AcceptChanges or update picks it up. Every setter in this class behaves this
                ' way.
                Me(m_dtACCOUNT.BRANCH_IDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' If the table defines a unique or primary-key constraint on this column and constraints
        ''' are enforced, assigning a duplicate value throws ConstraintException. Outside an edit
        ''' this happens at the assignment; inside BeginEdit it is deferred to EndEdit.
        ''' </summary>
        Public Property ID() As Integer
            Get
                ' The indexer returns the row's default version. While an edit begun with
                ' BeginEdit is open, that is the proposed value just assigned; otherwise it is the
                ' current value. Every getter in this class reads this way.
                Return CType(Me(m_dtACCOUNT.IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' The indexer checks that the column object belongs to this row's table. Every
                ' accessor here therefore relies on m_dtACCOUNT being the same table instance that
                ' owns the row; a column from another table throws ArgumentException.
                Me(m_dtACCOUNT.IDColumn) = Value
            End Set
        End Property

        Public Property ACAREA_ID() As Integer
            Get
                ' CType to Integer checks the range. A boxed Long above 2147483647 throws
                ' OverflowException rather than wrapping to a negative number.
                Return CType(Me(m_dtACCOUNT.ACAREA_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' Outside an edit, each assignment is applied and validated at once. Inside
                ' BeginEdit, this and other writes stay proposed until EndEdit, and CancelEdit
                ' puts every changed cell back.
                Me(m_dtACCOUNT.ACAREA_IDColumn) = Value
            End Set
        End Property

        Public Property ACGROUP_ID() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.ACGROUP_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' A row whose state is still Added keeps that state after this write. Only a row
                ' already Unchanged moves to Modified, so new rows are still inserted, not
                ' updated.
                Me(m_dtACCOUNT.ACGROUP_IDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any string, and only the getter turns DBNull into
        ''' StrongTypingException. A row made by NewRow holds the column's DefaultValue, which is
        ''' DBNull unless the table sets another, so reading CODE before assigning it throws.
        ''' </summary>
        Public Property CODE() As String
            Get
                ' Reading a DBNull cell through CType throws InvalidCastException. This catch
                ' rethrows it as StrongTypingException, with the original as the inner exception,
                ' so callers of the nullable columns see one exception type. Call IsCODENull first
                ' to avoid the throw. Only InvalidCastException is caught; any other failure, such
                ' as reading a deleted row, passes through unchanged.
                Try
                    Return CType(Me(m_dtACCOUNT.CODEColumn), String)
                Catch e1 As InvalidCastException
                    ' The column and table names in this message are fixed text. Renaming the
                    ' column does not change them, so they must be edited by hand.
                    Throw New StrongTypingException("The value for column 'CODE' in table 'dtDataTable' is DBNull.", e1)
                End Try
            End Get
            Set(ByVal Value As String)
                ' Assigns straight to the cell. To clear CODE, use SetCODENull so that IsCODENull
                ' reports True afterwards.
                Me(m_dtACCOUNT.CODEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' IsCODENull, SetCODENull and the guarded getter work together. A caller that may meet an
        ''' empty cell tests IsCODENull first and reads CODE only when it returns False.
        ''' </summary>
        Public Function IsCODENull() As Boolean
            ' True only for DBNull. An empty string is a stored value and returns False.
            Return Me.IsNull(m_dtACCOUNT.CODEColumn)
        End Function

        ''' <summary>
        ''' This is an ordinary cell write, so it passes through the same indexer as the setters.
        ''' Inside an open BeginEdit the DBNull stays proposed until EndEdit, and CancelEdit
        ''' restores the earlier text.
        ''' </summary>
        Public Sub SetCODENull()
            ' Convert.DBNull is the same value as DBNull.Value. Whether the write is accepted
            ' depends on the column's AllowDBNull setting, not on this method.
            Me(m_dtACCOUNT.CODEColumn) = Convert.DBNull
        End Sub

        ''' <summary>
        ''' A handler on the table's ColumnChanging event can throw to reject a value. That
        ''' exception reaches whoever called this setter, and the cell keeps its old value.
        ''' </summary>
        Public Property DESC() As String
            Get
                ' Same guard as CODE: DBNull becomes StrongTypingException. Check IsDESCNull
                ' before reading.
                Try
                    ' When the column stores strings, this conversion cannot fail for a stored
                    ' string. Only a DBNull cell reaches the catch, which is why the message names
                    ' DBNull.
                    Return CType(Me(m_dtACCOUNT.DESCColumn), String)
                Catch e1 As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DESC' in table 'dtDataTable' is DBNull.", e1)
                End Try
            End Get
            Set(ByVal Value As String)
                ' To clear DESC, use SetDESCNull so that IsDESCNull reports True afterwards.
                Me(m_dtACCOUNT.DESCColumn) = Value
            End Set
        End Property

        Public Function IsDESCNull() As Boolean
            ' Use this before reading DESC; it does not throw for DBNull.
            Return Me.IsNull(m_dtACCOUNT.DESCColumn)
        End Function

        ''' <summary>
        ''' If the column's AllowDBNull is False, this write throws NoNullAllowedException. After a
        ''' successful call, the DESC getter throws StrongTypingException until a string is written
        ''' again.
        ''' </summary>
        Public Sub SetDESCNull()
            Me(m_dtACCOUNT.DESCColumn) = Convert.DBNull
        End Sub

        ''' <summary>
        ''' If the column's DateTimeMode is Utc or Local, the setter converts the assigned value to
        ''' that mode. The Kind and clock time read back can therefore differ from what was written;
        ''' with Unspecified or UnspecifiedLocal they come back as given.
        ''' </summary>
        Public Property DATE_CREATED() As DateTime
            Get
                ' No null helper exists for this date. A DBNull cell throws InvalidCastException,
                ' so test the row's IsNull for the column before reading.
                Return CType(Me(m_dtACCOUNT.DATE_CREATEDColumn), DateTime)
            End Get
            Set(ByVal Value As DateTime)
                Me(m_dtACCOUNT.DATE_CREATEDColumn) = Value
            End Set
        End Property

        Public Property OPENING_BALANCE() As Decimal
            Get
                ' Decimal keeps the value exactly as stored, with no rounding on read. For
                ' example, 1234.50 comes back as 1234.50.
                Return CType(Me(m_dtACCOUNT.OPENING_BALANCEColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                ' The Decimal is stored as given, including its scale. For example, 10.500 keeps
                ' three decimal places in memory where 10.5 keeps one, because no rounding to a
                ' currency precision happens here.
                Me(m_dtACCOUNT.OPENING_BALANCEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing in this class links CURRENT_BALANCE to OPENING_BALANCE, CREDIT_RETURN or the
        ''' credit-limit fields. Each setter writes only its own cell, and no total is recomputed
        ''' when one of them changes.
        ''' </summary>
        Public Property CURRENT_BALANCE() As Decimal
            Get
                ' Read without a guard. A DBNull balance throws InvalidCastException rather than
                ' reading as zero.
                Return CType(Me(m_dtACCOUNT.CURRENT_BALANCEColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(m_dtACCOUNT.CURRENT_BALANCEColumn) = Value
            End Set
        End Property

        Public Property CREDIT_RETURN() As Decimal
            Get
                ' Like every Decimal property here, this one has no null helper. When the value
                ' may be missing, call the row's IsNull with this column before reading.
                Return CType(Me(m_dtACCOUNT.CREDIT_RETURNColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(m_dtACCOUNT.CREDIT_RETURNColumn) = Value
            End Set
        End Property

        Public Property TYPE() As String
            Get
                ' Unlike CODE, this string getter has no guard. A DBNull cell throws
                ' InvalidCastException directly, and there is no IsTYPENull helper, so callers
                ' must test the row's IsNull for this column themselves.
                Return CType(Me(m_dtACCOUNT.TYPEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.TYPEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Holding an Integer key does not tie the row to another table by itself. A value that
        ''' matches no row elsewhere is accepted, unless the dataset has a relation with an enforced
        ''' foreign-key constraint on this column, in which case the write throws.
        ''' </summary>
        Public Property GLCHART_ID() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.GLCHART_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(m_dtACCOUNT.GLCHART_IDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' An empty string and DBNull behave differently here. "" is returned as stored, while
        ''' DBNull throws InvalidCastException, because no Try guard wraps this getter.
        ''' </summary>
        Public Property INTERNAL() As String
            Get
                Return CType(Me(m_dtACCOUNT.INTERNALColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.INTERNALColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Because the conversion goes through the Visual Basic runtime, a cell holding the text
        ''' "42" would read as 42. Non-numeric text such as "abc" throws InvalidCastException
        ''' instead.
        ''' </summary>
        Public Property BILLING_ACCOUNT() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.BILLING_ACCOUNTColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(m_dtACCOUNT.BILLING_ACCOUNTColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Each street, postal and delivery field, including the country fields further down, is
        ''' its own string cell. No accessor copies one address group into another, so each group
        ''' has to be set separately.
        ''' </summary>
        Public Property STREET_ADDRESS() As String
            Get
                Return CType(Me(m_dtACCOUNT.STREET_ADDRESSColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.STREET_ADDRESSColumn) = Value
            End Set
        End Property

        Public Property STREET_SUBURB() As String
            Get
                Return CType(Me(m_dtACCOUNT.STREET_SUBURBColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.STREET_SUBURBColumn) = Value
            End Set
        End Property

        Public Property STREET_STATE() As String
            Get
                Return CType(Me(m_dtACCOUNT.STREET_STATEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.STREET_STATEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' The postcode is held as text, so leading zeros survive. "0800" reads back as "0800",
        ''' where an Integer property would give 800.
        ''' </summary>
        Public Property STREET_POSTCODE() As String
            Get
                Return CType(Me(m_dtACCOUNT.STREET_POSTCODEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.STREET_POSTCODEColumn) = Value
            End Set
        End Property

        Public Property POSTAL_ADDRESS() As String
            Get
                Return CType(Me(m_dtACCOUNT.POSTAL_ADDRESSColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.POSTAL_ADDRESSColumn) = Value
            End Set
        End Property

        Public Property POSTAL_SUBURB() As String
            Get
                Return CType(Me(m_dtACCOUNT.POSTAL_SUBURBColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.POSTAL_SUBURBColumn) = Value
            End Set
        End Property

        Public Property POSTAL_STATE() As String
            Get
                Return CType(Me(m_dtACCOUNT.POSTAL_STATEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.POSTAL_STATEColumn) = Value
            End Set
        End Property

        Public Property POSTAL_POSTCODE() As String
            Get
                Return CType(Me(m_dtACCOUNT.POSTAL_POSTCODEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.POSTAL_POSTCODEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull in any single address cell makes that getter throw. Code that builds a full
        ''' address must check each column with the row's IsNull, not only the first one.
        ''' </summary>
        Public Property DEL_ADDRESS() As String
            Get
                Return CType(Me(m_dtACCOUNT.DEL_ADDRESSColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.DEL_ADDRESSColumn) = Value
            End Set
        End Property

        Public Property DEL_SUBURB() As String
            Get
                Return CType(Me(m_dtACCOUNT.DEL_SUBURBColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.DEL_SUBURBColumn) = Value
            End Set
        End Property

        Public Property DEL_STATE() As String
            Get
                Return CType(Me(m_dtACCOUNT.DEL_STATEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.DEL_STATEColumn) = Value
            End Set
        End Property

        Public Property DEL_POSTCODE() As String
            Get
                Return CType(Me(m_dtACCOUNT.DEL_POSTCODEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.DEL_POSTCODEColumn) = Value
            End Set
        End Property

        Public Property REFERENCE() As String
            Get
                Return CType(Me(m_dtACCOUNT.REFERENCEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.REFERENCEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' The credit-limit type, amount, days and stop fields are read and written independently.
        ''' No accessor checks them against one another or against CURRENT_BALANCE.
        ''' </summary>
        Public Property CREDLIMIT_TYPE() As String
            Get
                Return CType(Me(m_dtACCOUNT.CREDLIMIT_TYPEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.CREDLIMIT_TYPEColumn) = Value
            End Set
        End Property

        Public Property CREDLIMIT_AMT() As Decimal
            Get
                ' Read without a guard. A DBNull credit limit throws InvalidCastException rather
                ' than reading as zero.
                Return CType(Me(m_dtACCOUNT.CREDLIMIT_AMTColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                ' A negative amount is stored as given; neither this setter nor the Decimal type
                ' rejects it.
                Me(m_dtACCOUNT.CREDLIMIT_AMTColumn) = Value
            End Set
        End Property

        Public Property CREDLIMIT_DAYS() As Short
            Get
                ' The cell value is converted to Short at read time. A stored number outside
                ' -32768 to 32767 throws OverflowException instead of being truncated. The same
                ' applies to LEAD_TIME, PRINTER_NUMBER and ORDER_NUM_QTY.
                Return CType(Me(m_dtACCOUNT.CREDLIMIT_DAYSColumn), Short)
            End Get
            Set(ByVal Value As Short)
                ' The Short is boxed as given. The column's DataType decides whether it is stored
                ' as Short or converted.
                Me(m_dtACCOUNT.CREDLIMIT_DAYSColumn) = Value
            End Set
        End Property

        Public Property CREDLIMIT_STOP() As String
            Get
                Return CType(Me(m_dtACCOUNT.CREDLIMIT_STOPColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.CREDLIMIT_STOPColumn) = Value
            End Set
        End Property

        Public Property TAX_EXEMPT_NUM() As String
            Get
                Return CType(Me(m_dtACCOUNT.TAX_EXEMPT_NUMColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.TAX_EXEMPT_NUMColumn) = Value
            End Set
        End Property

        Public Property RETAIL_WSALE() As String
            Get
                Return CType(Me(m_dtACCOUNT.RETAIL_WSALEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.RETAIL_WSALEColumn) = Value
            End Set
        End Property

        Public Property SALES_AREA() As String
            Get
                Return CType(Me(m_dtACCOUNT.SALES_AREAColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.SALES_AREAColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' With no null helper for this amount, test the row's IsNull for this column before
        ''' reading. Otherwise a missing value throws InvalidCastException instead of reading as
        ''' zero.
        ''' </summary>
        Public Property DELIVERY_AMT() As Decimal
            Get
                Return CType(Me(m_dtACCOUNT.DELIVERY_AMTColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(m_dtACCOUNT.DELIVERY_AMTColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' PRICE_CODE is typed Integer while LABOUR_PRICE_CODE further down is String. With Option
        ''' Strict Off, comparing the two compiles and converts at run time, and it throws
        ''' InvalidCastException when the string is not numeric.
        ''' </summary>
        Public Property PRICE_CODE() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.PRICE_CODEColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(m_dtACCOUNT.PRICE_CODEColumn) = Value
            End Set
        End Property

        Public Property ORDERNUM_REQ() As String
            Get
                Return CType(Me(m_dtACCOUNT.ORDERNUM_REQColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.ORDERNUM_REQColumn) = Value
            End Set
        End Property

        Public Property BF_OR_OI() As String
            Get
                Return CType(Me(m_dtACCOUNT.BF_OR_OIColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.BF_OR_OIColumn) = Value
            End Set
        End Property

        Public Property CASH_OR_ACCOUNT() As String
            Get
                Return CType(Me(m_dtACCOUNT.CASH_OR_ACCOUNTColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.CASH_OR_ACCOUNTColumn) = Value
            End Set
        End Property

        Public Property RRP_DISPLAY() As String
            Get
                Return CType(Me(m_dtACCOUNT.RRP_DISPLAYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.RRP_DISPLAYColumn) = Value
            End Set
        End Property

        Public Property ACCOUNT_FEE() As Decimal
            Get
                Return CType(Me(m_dtACCOUNT.ACCOUNT_FEEColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(m_dtACCOUNT.ACCOUNT_FEEColumn) = Value
            End Set
        End Property

        Public Property LAST_STATEMENT() As DateTime
            Get
                ' No null helper exists. A statement date that was never set and holds DBNull
                ' throws InvalidCastException on read.
                Return CType(Me(m_dtACCOUNT.LAST_STATEMENTColumn), DateTime)
            End Get
            Set(ByVal Value As DateTime)
                Me(m_dtACCOUNT.LAST_STATEMENTColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' The count is stored exactly as a caller sets it. Nothing in this class derives it from
        ''' other rows or updates it when other columns change.
        ''' </summary>
        Public Property MATRIX_COUNT() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.MATRIX_COUNTColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(m_dtACCOUNT.MATRIX_COUNTColumn) = Value
            End Set
        End Property

        Public Property LEAD_TIME() As Short
            Get
                Return CType(Me(m_dtACCOUNT.LEAD_TIMEColumn), Short)
            End Get
            Set(ByVal Value As Short)
                ' Only values from -32768 to 32767 fit this parameter. A caller passing an Integer
                ' such as 40000 fails with OverflowException during the implicit narrowing, before
                ' this setter runs.
                Me(m_dtACCOUNT.LEAD_TIMEColumn) = Value
            End Set
        End Property

        Public Property CHEQUE_NAME() As String
            Get
                Return CType(Me(m_dtACCOUNT.CHEQUE_NAMEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.CHEQUE_NAMEColumn) = Value
            End Set
        End Property

        Public Property BANK_NAME() As String
            Get
                Return CType(Me(m_dtACCOUNT.BANK_NAMEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.BANK_NAMEColumn) = Value
            End Set
        End Property

        Public Property BANK_BRANCH() As String
            Get
                Return CType(Me(m_dtACCOUNT.BANK_BRANCHColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.BANK_BRANCHColumn) = Value
            End Set
        End Property

        Public Property BANK_ACCOUNT() As String
            Get
                Return CType(Me(m_dtACCOUNT.BANK_ACCOUNTColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.BANK_ACCOUNTColumn) = Value
            End Set
        End Property

        Public Property ACCOUNT_NUMBER() As String
            Get
                Return CType(Me(m_dtACCOUNT.ACCOUNT_NUMBERColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.ACCOUNT_NUMBERColumn) = Value
            End Set
        End Property

        Public Property NUMBER_VEHICLES() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.NUMBER_VEHICLESColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(m_dtACCOUNT.NUMBER_VEHICLESColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' If the column sets a MaxLength, a longer string makes this assignment throw
        ''' ArgumentException. Nothing here trims the text first, and the same applies to every
        ''' String setter.
        ''' </summary>
        Public Property COMMENTS() As String
            Get
                Return CType(Me(m_dtACCOUNT.COMMENTSColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.COMMENTSColumn) = Value
            End Set
        End Property

        Public Property EFT() As String
            Get
                Return CType(Me(m_dtACCOUNT.EFTColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.EFTColumn) = Value
            End Set
        End Property

        Public Property PRINTER_NUMBER() As Short
            Get
                Return CType(Me(m_dtACCOUNT.PRINTER_NUMBERColumn), Short)
            End Get
            Set(ByVal Value As Short)
                Me(m_dtACCOUNT.PRINTER_NUMBERColumn) = Value
            End Set
        End Property

        Public Property DRIVERS_LICENCE() As String
            Get
                Return CType(Me(m_dtACCOUNT.DRIVERS_LICENCEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.DRIVERS_LICENCEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike DATE_OF_BIRTH, LICENCE_EXPIRY is typed String, so its value is never parsed or
        ''' checked as a date on read or write. Comparing it with a date needs an explicit parse by
        ''' the caller.
        ''' </summary>
        Public Property LICENCE_EXPIRY() As String
            Get
                Return CType(Me(m_dtACCOUNT.LICENCE_EXPIRYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.LICENCE_EXPIRYColumn) = Value
            End Set
        End Property

        Public Property DATE_OF_BIRTH() As DateTime
            Get
                ' No null helper exists. A DBNull birth date throws InvalidCastException on read.
                Return CType(Me(m_dtACCOUNT.DATE_OF_BIRTHColumn), DateTime)
            End Get
            Set(ByVal Value As DateTime)
                ' DateTime.MinValue is an ordinary DateTime and is stored as given. It does not
                ' mean DBNull, so IsNull for this column stays False after such a write.
                Me(m_dtACCOUNT.DATE_OF_BIRTHColumn) = Value
            End Set
        End Property

        Public Property FLOORPLAN_AMT() As Decimal
            Get
                Return CType(Me(m_dtACCOUNT.FLOORPLAN_AMTColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(m_dtACCOUNT.FLOORPLAN_AMTColumn) = Value
            End Set
        End Property

        Public Property ABN() As String
            Get
                Return CType(Me(m_dtACCOUNT.ABNColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.ABNColumn) = Value
            End Set
        End Property

        Public Property NOT_GST_REG() As String
            Get
                Return CType(Me(m_dtACCOUNT.NOT_GST_REGColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.NOT_GST_REGColumn) = Value
            End Set
        End Property

        Public Property DEALER_LICENCE() As String
            Get
                Return CType(Me(m_dtACCOUNT.DEALER_LICENCEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.DEALER_LICENCEColumn) = Value
            End Set
        End Property

        Public Property INACTIVE() As String
            Get
                Return CType(Me(m_dtACCOUNT.INACTIVEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.INACTIVEColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' DISPLAY_NAME is one of only four columns here with Is…Null and Set…Null helpers; the
        ''' others are CODE, DESC and CODE2. Every other accessor reports a DBNull cell as a bare
        ''' InvalidCastException.
        ''' </summary>
        Public Property DISPLAY_NAME() As String
            Get
                ' Same guard as CODE: DBNull becomes StrongTypingException. Check
                ' IsDISPLAY_NAMENull before reading.
                Try
                    Return CType(Me(m_dtACCOUNT.DISPLAY_NAMEColumn), String)
                Catch e1 As InvalidCastException
                    Throw New StrongTypingException("The value for column 'DISPLAY_NAME' in table 'dtDataTable' is DBNull.", e1)
                End Try
            End Get
            Set(ByVal Value As String)
                ' To clear DISPLAY_NAME, use SetDISPLAY_NAMENull so that IsDISPLAY_NAMENull
                ' reports True afterwards.
                Me(m_dtACCOUNT.DISPLAY_NAMEColumn) = Value
            End Set
        End Property

        Public Function IsDISPLAY_NAMENull() As Boolean
            ' Use this before reading DISPLAY_NAME; it does not throw for DBNull.
            Return Me.IsNull(m_dtACCOUNT.DISPLAY_NAMEColumn)
        End Function

        Public Sub SetDISPLAY_NAMENull()
            Me(m_dtACCOUNT.DISPLAY_NAMEColumn) = Convert.DBNull
        End Sub

        Public Property PRICE_INC_GST() As String
            Get
                Return CType(Me(m_dtACCOUNT.PRICE_INC_GSTColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.PRICE_INC_GSTColumn) = Value
            End Set
        End Property

        Public Property ORDER_NUM_QTY() As Short
            Get
                Return CType(Me(m_dtACCOUNT.ORDER_NUM_QTYColumn), Short)
            End Get
            Set(ByVal Value As Short)
                Me(m_dtACCOUNT.ORDER_NUM_QTYColumn) = Value
            End Set
        End Property

        Public Property GENDER() As String
            Get
                Return CType(Me(m_dtACCOUNT.GENDERColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.GENDERColumn) = Value
            End Set
        End Property

        Public Property PRIVACY() As String
            Get
                Return CType(Me(m_dtACCOUNT.PRIVACYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.PRIVACYColumn) = Value
            End Set
        End Property

        Public Property USE_BACKORDER() As String
            Get
                Return CType(Me(m_dtACCOUNT.USE_BACKORDERColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.USE_BACKORDERColumn) = Value
            End Set
        End Property

        Public Property CASH_PRINT_OPT() As String
            Get
                Return CType(Me(m_dtACCOUNT.CASH_PRINT_OPTColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.CASH_PRINT_OPTColumn) = Value
            End Set
        End Property

        Public Property CODE2() As String
            Get
                Try
                    ' Same guard as CODE: DBNull becomes StrongTypingException. Check IsCODE2Null
                    ' before reading.
                    Return CType(Me(m_dtACCOUNT.CODE2Column), String)
                Catch e1 As InvalidCastException
                    Throw New StrongTypingException("The value for column 'CODE2' in table 'dtDataTable' is DBNull.", e1)
                End Try
            End Get
            Set(ByVal Value As String)
                ' To clear CODE2, use SetCODE2Null so that IsCODE2Null reports True afterwards.
                Me(m_dtACCOUNT.CODE2Column) = Value
            End Set
        End Property

        Public Function IsCODE2Null() As Boolean
            ' Use this before reading CODE2; it does not throw for DBNull.
            Return Me.IsNull(m_dtACCOUNT.CODE2Column)
        End Function

        ''' <summary>
        ''' Clearing CODE2 leaves CODE untouched, because the two are separate cells. Only CODE2's
        ''' getter starts throwing StrongTypingException after this call.
        ''' </summary>
        Public Sub SetCODE2Null()
            Me(m_dtACCOUNT.CODE2Column) = Convert.DBNull
        End Sub

        Public Property ZERO_DATE() As DateTime
            Get
                ' No null helper exists. A DBNull cell throws InvalidCastException on read.
                Return CType(Me(m_dtACCOUNT.ZERO_DATEColumn), DateTime)
            End Get
            Set(ByVal Value As DateTime)
                Me(m_dtACCOUNT.ZERO_DATEColumn) = Value
            End Set
        End Property

        Public Property SALETYPE_ID() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.SALETYPE_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(m_dtACCOUNT.SALETYPE_IDColumn) = Value
            End Set
        End Property

        Public Property SOURCE() As String
            Get
                Return CType(Me(m_dtACCOUNT.SOURCEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.SOURCEColumn) = Value
            End Set
        End Property

        Public Property CUSTOMERSTATUS() As String
            Get
                Return CType(Me(m_dtACCOUNT.CUSTOMERSTATUSColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.CUSTOMERSTATUSColumn) = Value
            End Set
        End Property

        Public Property AMOUNT1() As Decimal
            Get
                ' Read without a guard. A DBNull cell throws InvalidCastException rather than
                ' reading as zero. The same holds for AMOUNT2 and AMOUNT3.
                Return CType(Me(m_dtACCOUNT.AMOUNT1Column), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                ' The three amount setters are independent, so writing AMOUNT1, AMOUNT2 and
                ' AMOUNT3 in any order gives the same row contents. Each write raises its own pair
                ' of column-change events.
                Me(m_dtACCOUNT.AMOUNT1Column) = Value
            End Set
        End Property

        Public Property AMOUNT2() As Decimal
            Get
                Return CType(Me(m_dtACCOUNT.AMOUNT2Column), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(m_dtACCOUNT.AMOUNT2Column) = Value
            End Set
        End Property

        Public Property AMOUNT3() As Decimal
            Get
                Return CType(Me(m_dtACCOUNT.AMOUNT3Column), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(m_dtACCOUNT.AMOUNT3Column) = Value
            End Set
        End Property

        Public Property PRINT_BPAY() As String
            Get
                Return CType(Me(m_dtACCOUNT.PRINT_BPAYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.PRINT_BPAYColumn) = Value
            End Set
        End Property

        Public Property BPAY_REFERENCE() As String
            Get
                Return CType(Me(m_dtACCOUNT.BPAY_REFERENCEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.BPAY_REFERENCEColumn) = Value
            End Set
        End Property

        Public Property BPAY_TYPE() As String
            Get
                Return CType(Me(m_dtACCOUNT.BPAY_TYPEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.BPAY_TYPEColumn) = Value
            End Set
        End Property

        Public Property LOYALCAM_ID() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.LOYALCAM_IDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(m_dtACCOUNT.LOYALCAM_IDColumn) = Value
            End Set
        End Property

        Public Property LOYALTY_MEMNUM() As String
            Get
                Return CType(Me(m_dtACCOUNT.LOYALTY_MEMNUMColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.LOYALTY_MEMNUMColumn) = Value
            End Set
        End Property

        Public Property LOY_POINTS_ACCUM() As Decimal
            Get
                ' Read without a guard. A DBNull points total throws InvalidCastException rather
                ' than reading as zero.
                Return CType(Me(m_dtACCOUNT.LOY_POINTS_ACCUMColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                ' Points are held as Decimal, so a fractional total such as 12.5 is kept rather
                ' than cut to 12.
                Me(m_dtACCOUNT.LOY_POINTS_ACCUMColumn) = Value
            End Set
        End Property

        Public Property LOY_QUAL_TO_REDEEM() As String
            Get
                Return CType(Me(m_dtACCOUNT.LOY_QUAL_TO_REDEEMColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.LOY_QUAL_TO_REDEEMColumn) = Value
            End Set
        End Property

        Public Property DT_LASTUPDATED() As DateTime
            Get
                ' No null helper exists. A DBNull cell throws InvalidCastException on read.
                Return CType(Me(m_dtACCOUNT.DT_LASTUPDATEDColumn), DateTime)
            End Get
            Set(ByVal Value As DateTime)
                ' This is an ordinary cell write. Nothing in this class sets DT_LASTUPDATED when
                ' other columns change, so a caller that wants it current must assign it
                ' explicitly.
                Me(m_dtACCOUNT.DT_LASTUPDATEDColumn) = Value
            End Set
        End Property

        Public Property LABOUR_PRICE_CODE() As String
            Get
                Return CType(Me(m_dtACCOUNT.LABOUR_PRICE_CODEColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.LABOUR_PRICE_CODEColumn) = Value
            End Set
        End Property

        Public Property IS_COMPANY() As String
            Get
                Return CType(Me(m_dtACCOUNT.IS_COMPANYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.IS_COMPANYColumn) = Value
            End Set
        End Property

        Public Property PERMS_ALLOWED() As String
            Get
                Return CType(Me(m_dtACCOUNT.PERMS_ALLOWEDColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.PERMS_ALLOWEDColumn) = Value
            End Set
        End Property

        Public Property STREET_COUNTRY() As String
            Get
                Return CType(Me(m_dtACCOUNT.STREET_COUNTRYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.STREET_COUNTRYColumn) = Value
            End Set
        End Property

        Public Property POSTAL_COUNTRY() As String
            Get
                Return CType(Me(m_dtACCOUNT.POSTAL_COUNTRYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.POSTAL_COUNTRYColumn) = Value
            End Set
        End Property

        Public Property DEL_COUNTRY() As String
            Get
                Return CType(Me(m_dtACCOUNT.DEL_COUNTRYColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.DEL_COUNTRYColumn) = Value
            End Set
        End Property

        Public Property OSO_UID() As String
            Get
                Return CType(Me(m_dtACCOUNT.OSO_UIDColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.OSO_UIDColumn) = Value
            End Set
        End Property

        Public Property OSO_PWD() As String
            Get
                Return CType(Me(m_dtACCOUNT.OSO_PWDColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.OSO_PWDColumn) = Value
            End Set
        End Property

        Public Property OSO_WAU_Rec() As Integer
            Get
                Return CType(Me(m_dtACCOUNT.OSO_WAU_RecColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(m_dtACCOUNT.OSO_WAU_RecColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' OSO_Active has no null helper. A row added without a value holds the column's
        ''' DefaultValue, and if that is DBNull this getter throws InvalidCastException.
        ''' </summary>
        Public Property OSO_Active() As String
            Get
                Return CType(Me(m_dtACCOUNT.OSO_ActiveColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtACCOUNT.OSO_ActiveColumn) = Value
            End Set
        End Property

    End Class

End Class
