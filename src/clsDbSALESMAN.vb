' Writes rows of the SALESMAN table in SQL Server through parameterized commands. Insert adds a
' full 26-column row. Update rewrites the row found by RECNUM, either every other column or only
' the columns named by SqlParameter objects the caller builds. Each operation has forms that
' differ only in who owns the connection: forms without a connection argument open and close their
' own from the shared g_strConnectionString, the others run on a connection the caller has already
' opened and keeps, and one Insert also joins the caller's SqlTransaction. Every method lets
' ThreadAbortException pass unchanged and wraps any other failure in an ApplicationException whose
' message names the method and table and whose InnerException holds the original error.
Option Compare Binary
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbSALESMAN

#Region " Table Insert Methods "

    ''' <summary>
    ''' Inserts a record into the "SALESMAN" table.
    ''' </summary>
    Friend Shared Sub Insert(ByVal intRECNUM As Int32, ByVal intCOMPANY_ID As Int32, ByVal intBRANCH_ID As Int32, ByVal intID As Int32, ByVal strCODE As String, ByVal strNAME As String, ByVal strTYPE As String, ByVal decCOMM_PERCENT As Decimal, ByVal strCOMM_TYPE As String, ByVal decLOW1 As Decimal, ByVal decHIGH1 As Decimal, ByVal decPERCENT1 As Decimal, ByVal decLOW2 As Decimal, ByVal decHIGH2 As Decimal, ByVal decPERCENT2 As Decimal, ByVal decLOW3 As Decimal, ByVal decHIGH3 As Decimal, ByVal decPERCENT3 As Decimal, ByVal decLOW4 As Decimal, ByVal decHIGH4 As Decimal, ByVal decPERCENT4 As Decimal, ByVal decLOW5 As Decimal, ByVal decHIGH5 As Decimal, ByVal decPERCENT5 As Decimal, ByVal decCOMM_PER_SALE As Decimal, ByVal strinactive As String)
        ' The Try also covers creating and opening the connection, so a bad connection string or
        ' an unreachable server comes back as the same wrapped ApplicationException as a failed
        ' INSERT.
        Try
            ' Column names and VALUES placeholders pair up by position, and each of the 26 listed
            ' columns is written from its argument on every call.
            Const strSQL As String = "INSERT INTO [SALESMAN] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @CODE, @NAME, @TYPE, @COMM_PERCENT, @COMM_TYPE, @LOW1, @HIGH1, @PERCENT1, @LOW2, @HIGH2, @PERCENT2, @LOW3, @HIGH3, @PERCENT3, @LOW4, @HIGH4, @PERCENT4, @LOW5, @HIGH5, @PERCENT5, @COMM_PER_SALE, @inactive)"
            ' g_strConnectionString is shared state read on every call. Because each call gets a
            ' new connection, this overload cannot take part in a caller's transaction; the
            ' overload taking stTransaction exists for that.
            Using scConnection As New SqlConnection(g_strConnectionString)
                ' Open must come before ExecuteNonQuery, because a command on a closed connection
                ' throws.
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Each parameter is declared with an explicit SqlDbType, so values are sent as
                    ' Int, VarChar, Char or Decimal instead of a type inferred from the .NET
                    ' value. The names must match the @ placeholders in strSQL exactly.
                    scCommand.Parameters.Add("@RECNUM", System.Data.SqlDbType.Int).Value = intRECNUM
                    scCommand.Parameters.Add("@COMPANY_ID", System.Data.SqlDbType.Int).Value = intCOMPANY_ID
                    scCommand.Parameters.Add("@BRANCH_ID", System.Data.SqlDbType.Int).Value = intBRANCH_ID
                    scCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = intID
                    ' A Nothing string leaves the parameter value null, which SqlClient treats as
                    ' a parameter that was not supplied. The statement then fails and is reported
                    ' wrapped; it does not store NULL.
                    scCommand.Parameters.Add("@CODE", System.Data.SqlDbType.VarChar).Value = strCODE
                    scCommand.Parameters.Add("@NAME", System.Data.SqlDbType.VarChar).Value = strNAME
                    ' TYPE, COMM_TYPE and inactive are sent as fixed-length Char, while CODE and
                    ' NAME are sent as VarChar.
                    scCommand.Parameters.Add("@TYPE", System.Data.SqlDbType.Char).Value = strTYPE
                    ' The five LOWn, HIGHn, PERCENTn triples and COMM_PER_SALE are stored exactly
                    ' as given. Nothing here checks that a LOW is below its HIGH or that the
                    ' triples are in order.
                    scCommand.Parameters.Add("@COMM_PERCENT", System.Data.SqlDbType.Decimal).Value = decCOMM_PERCENT
                    scCommand.Parameters.Add("@COMM_TYPE", System.Data.SqlDbType.Char).Value = strCOMM_TYPE
                    scCommand.Parameters.Add("@LOW1", System.Data.SqlDbType.Decimal).Value = decLOW1
                    scCommand.Parameters.Add("@HIGH1", System.Data.SqlDbType.Decimal).Value = decHIGH1
                    scCommand.Parameters.Add("@PERCENT1", System.Data.SqlDbType.Decimal).Value = decPERCENT1
                    scCommand.Parameters.Add("@LOW2", System.Data.SqlDbType.Decimal).Value = decLOW2
                    scCommand.Parameters.Add("@HIGH2", System.Data.SqlDbType.Decimal).Value = decHIGH2
                    scCommand.Parameters.Add("@PERCENT2", System.Data.SqlDbType.Decimal).Value = decPERCENT2
                    scCommand.Parameters.Add("@LOW3", System.Data.SqlDbType.Decimal).Value = decLOW3
                    scCommand.Parameters.Add("@HIGH3", System.Data.SqlDbType.Decimal).Value = decHIGH3
                    scCommand.Parameters.Add("@PERCENT3", System.Data.SqlDbType.Decimal).Value = decPERCENT3
                    scCommand.Parameters.Add("@LOW4", System.Data.SqlDbType.Decimal).Value = decLOW4
                    scCommand.Parameters.Add("@HIGH4", System.Data.SqlDbType.Decimal).Value = decHIGH4
                    scCommand.Parameters.Add("@PERCENT4", System.Data.SqlDbType.Decimal).Value = decPERCENT4
                    scCommand.Parameters.Add("@LOW5", System.Data.SqlDbType.Decimal).Value = decLOW5
                    scCommand.Parameters.Add("@HIGH5", System.Data.SqlDbType.Decimal).Value = decHIGH5
                    scCommand.Parameters.Add("@PERCENT5", System.Data.SqlDbType.Decimal).Value = decPERCENT5
                    scCommand.Parameters.Add("@COMM_PER_SALE", System.Data.SqlDbType.Decimal).Value = decCOMM_PER_SALE
                    scCommand.Parameters.Add("@inactive", System.Data.SqlDbType.Char).Value = strinactive
                    ' The affected-row count from ExecuteNonQuery is not used. A constraint or
                    ' conversion error raises a SqlException, which the general Catch below wraps.
                    scCommand.ExecuteNonQuery()
                End Using
                ' Close releases the connection on the success path. If anything above throws,
                ' leaving the Using block disposes it instead, so the connection is released
                ' either way.
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Throw without an argument keeps the original stack trace, so an aborting thread is
            ' not reported as a database error. This Catch must stay above Catch ex As Exception,
            ' which would otherwise take it first.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, so a caller that needs
            ' SqlException details such as the error number must look there. All three Insert
            ' overloads use the same message prefix.
            Throw New ApplicationException("clsDbSALESMAN.Insert: Error inserting record to table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a record into the "SALESMAN" table.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal intRECNUM As Int32, ByVal intCOMPANY_ID As Int32, ByVal intBRANCH_ID As Int32, ByVal intID As Int32, ByVal strCODE As String, ByVal strNAME As String, ByVal strTYPE As String, ByVal decCOMM_PERCENT As Decimal, ByVal strCOMM_TYPE As String, ByVal decLOW1 As Decimal, ByVal decHIGH1 As Decimal, ByVal decPERCENT1 As Decimal, ByVal decLOW2 As Decimal, ByVal decHIGH2 As Decimal, ByVal decPERCENT2 As Decimal, ByVal decLOW3 As Decimal, ByVal decHIGH3 As Decimal, ByVal decPERCENT3 As Decimal, ByVal decLOW4 As Decimal, ByVal decHIGH4 As Decimal, ByVal decPERCENT4 As Decimal, ByVal decLOW5 As Decimal, ByVal decHIGH5 As Decimal, ByVal decPERCENT5 As Decimal, ByVal decCOMM_PER_SALE As Decimal, ByVal strinactive As String)
        ' This overload neither opens nor closes scConnection. The caller must pass it already
        ' open and remains its owner, which lets several calls share one connection.
        Try
            Const strSQL As String = "INSERT INTO [SALESMAN] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @CODE, @NAME, @TYPE, @COMM_PERCENT, @COMM_TYPE, @LOW1, @HIGH1, @PERCENT1, @LOW2, @HIGH2, @PERCENT2, @LOW3, @HIGH3, @PERCENT3, @LOW4, @HIGH4, @PERCENT4, @LOW5, @HIGH5, @PERCENT5, @COMM_PER_SALE, @inactive)"
            ' A command built without a transaction throws InvalidOperationException when
            ' scConnection has a pending local transaction. Inside a transaction, the overload
            ' taking stTransaction must be used instead.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@RECNUM", System.Data.SqlDbType.Int).Value = intRECNUM
                scCommand.Parameters.Add("@COMPANY_ID", System.Data.SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", System.Data.SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@CODE", System.Data.SqlDbType.VarChar).Value = strCODE
                scCommand.Parameters.Add("@NAME", System.Data.SqlDbType.VarChar).Value = strNAME
                scCommand.Parameters.Add("@TYPE", System.Data.SqlDbType.Char).Value = strTYPE
                scCommand.Parameters.Add("@COMM_PERCENT", System.Data.SqlDbType.Decimal).Value = decCOMM_PERCENT
                scCommand.Parameters.Add("@COMM_TYPE", System.Data.SqlDbType.Char).Value = strCOMM_TYPE
                scCommand.Parameters.Add("@LOW1", System.Data.SqlDbType.Decimal).Value = decLOW1
                scCommand.Parameters.Add("@HIGH1", System.Data.SqlDbType.Decimal).Value = decHIGH1
                scCommand.Parameters.Add("@PERCENT1", System.Data.SqlDbType.Decimal).Value = decPERCENT1
                scCommand.Parameters.Add("@LOW2", System.Data.SqlDbType.Decimal).Value = decLOW2
                scCommand.Parameters.Add("@HIGH2", System.Data.SqlDbType.Decimal).Value = decHIGH2
                scCommand.Parameters.Add("@PERCENT2", System.Data.SqlDbType.Decimal).Value = decPERCENT2
                scCommand.Parameters.Add("@LOW3", System.Data.SqlDbType.Decimal).Value = decLOW3
                scCommand.Parameters.Add("@HIGH3", System.Data.SqlDbType.Decimal).Value = decHIGH3
                scCommand.Parameters.Add("@PERCENT3", System.Data.SqlDbType.Decimal).Value = decPERCENT3
                scCommand.Parameters.Add("@LOW4", System.Data.SqlDbType.Decimal).Value = decLOW4
                scCommand.Parameters.Add("@HIGH4", System.Data.SqlDbType.Decimal).Value = decHIGH4
                scCommand.Parameters.Add("@PERCENT4", System.Data.SqlDbType.Decimal).Value = decPERCENT4
                scCommand.Parameters.Add("@LOW5", System.Data.SqlDbType.Decimal).Value = decLOW5
                scCommand.Parameters.Add("@HIGH5", System.Data.SqlDbType.Decimal).Value = decHIGH5
                scCommand.Parameters.Add("@PERCENT5", System.Data.SqlDbType.Decimal).Value = decPERCENT5
                scCommand.Parameters.Add("@COMM_PER_SALE", System.Data.SqlDbType.Decimal).Value = decCOMM_PER_SALE
                scCommand.Parameters.Add("@inactive", System.Data.SqlDbType.Char).Value = strinactive
                ' The connection is still open when this returns, ready for the caller's next
                ' command.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Insert: Error inserting record to table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a record into the "SALESMAN" table.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intRECNUM As Int32, ByVal intCOMPANY_ID As Int32, ByVal intBRANCH_ID As Int32, ByVal intID As Int32, ByVal strCODE As String, ByVal strNAME As String, ByVal strTYPE As String, ByVal decCOMM_PERCENT As Decimal, ByVal strCOMM_TYPE As String, ByVal decLOW1 As Decimal, ByVal decHIGH1 As Decimal, ByVal decPERCENT1 As Decimal, ByVal decLOW2 As Decimal, ByVal decHIGH2 As Decimal, ByVal decPERCENT2 As Decimal, ByVal decLOW3 As Decimal, ByVal decHIGH3 As Decimal, ByVal decPERCENT3 As Decimal, ByVal decLOW4 As Decimal, ByVal decHIGH4 As Decimal, ByVal decPERCENT4 As Decimal, ByVal decLOW5 As Decimal, ByVal decHIGH5 As Decimal, ByVal decPERCENT5 As Decimal, ByVal decCOMM_PER_SALE As Decimal, ByVal strinactive As String)
        ' stTransaction must belong to scConnection. The caller commits or rolls back, so a later
        ' rollback also removes this row.
        Try
            Const strSQL As String = "INSERT INTO [SALESMAN] ([RECNUM], [COMPANY_ID], [BRANCH_ID], [ID], [CODE], [NAME], [TYPE], [COMM_PERCENT], [COMM_TYPE], [LOW1], [HIGH1], [PERCENT1], [LOW2], [HIGH2], [PERCENT2], [LOW3], [HIGH3], [PERCENT3], [LOW4], [HIGH4], [PERCENT4], [LOW5], [HIGH5], [PERCENT5], [COMM_PER_SALE], [inactive]) VALUES (@RECNUM, @COMPANY_ID, @BRANCH_ID, @ID, @CODE, @NAME, @TYPE, @COMM_PERCENT, @COMM_TYPE, @LOW1, @HIGH1, @PERCENT1, @LOW2, @HIGH2, @PERCENT2, @LOW3, @HIGH3, @PERCENT3, @LOW4, @HIGH4, @PERCENT4, @LOW5, @HIGH5, @PERCENT5, @COMM_PER_SALE, @inactive)"
            ' Passing the transaction to the SqlCommand constructor enlists the INSERT in it. A
            ' transaction that belongs to another connection, or that has already completed, makes
            ' ExecuteNonQuery throw, and that error is wrapped below.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@RECNUM", System.Data.SqlDbType.Int).Value = intRECNUM
                scCommand.Parameters.Add("@COMPANY_ID", System.Data.SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", System.Data.SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@CODE", System.Data.SqlDbType.VarChar).Value = strCODE
                scCommand.Parameters.Add("@NAME", System.Data.SqlDbType.VarChar).Value = strNAME
                scCommand.Parameters.Add("@TYPE", System.Data.SqlDbType.Char).Value = strTYPE
                scCommand.Parameters.Add("@COMM_PERCENT", System.Data.SqlDbType.Decimal).Value = decCOMM_PERCENT
                scCommand.Parameters.Add("@COMM_TYPE", System.Data.SqlDbType.Char).Value = strCOMM_TYPE
                scCommand.Parameters.Add("@LOW1", System.Data.SqlDbType.Decimal).Value = decLOW1
                scCommand.Parameters.Add("@HIGH1", System.Data.SqlDbType.Decimal).Value = decHIGH1
                scCommand.Parameters.Add("@PERCENT1", System.Data.SqlDbType.Decimal).Value = decPERCENT1
                scCommand.Parameters.Add("@LOW2", System.Data.SqlDbType.Decimal).Value = decLOW2
                scCommand.Parameters.Add("@HIGH2", System.Data.SqlDbType.Decimal).Value = decHIGH2
                scCommand.Parameters.Add("@PERCENT2", System.Data.SqlDbType.Decimal).Value = decPERCENT2
                scCommand.Parameters.Add("@LOW3", System.Data.SqlDbType.Decimal).Value = decLOW3
                scCommand.Parameters.Add("@HIGH3", System.Data.SqlDbType.Decimal).Value = decHIGH3
                scCommand.Parameters.Add("@PERCENT3", System.Data.SqlDbType.Decimal).Value = decPERCENT3
                scCommand.Parameters.Add("@LOW4", System.Data.SqlDbType.Decimal).Value = decLOW4
                scCommand.Parameters.Add("@HIGH4", System.Data.SqlDbType.Decimal).Value = decHIGH4
                scCommand.Parameters.Add("@PERCENT4", System.Data.SqlDbType.Decimal).Value = decPERCENT4
                scCommand.Parameters.Add("@LOW5", System.Data.SqlDbType.Decimal).Value = decLOW5
                scCommand.Parameters.Add("@HIGH5", System.Data.SqlDbType.Decimal).Value = decHIGH5
                scCommand.Parameters.Add("@PERCENT5", System.Data.SqlDbType.Decimal).Value = decPERCENT5
                scCommand.Parameters.Add("@COMM_PER_SALE", System.Data.SqlDbType.Decimal).Value = decCOMM_PER_SALE
                scCommand.Parameters.Add("@inactive", System.Data.SqlDbType.Char).Value = strinactive
                ' On failure this method does not end the transaction; it is left for the caller
                ' to roll back.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Insert: Error inserting record to table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub
#End Region ' Table Insert Methods

#Region " Table Update Methods "

    ''' <summary>
    ''' Updates a record in the "SALESMAN" table.
    ''' </summary>
    Friend Shared Sub Update(ByVal intRECNUM As Int32, ByVal intCOMPANY_ID As Int32, ByVal intBRANCH_ID As Int32, ByVal intID As Int32, ByVal strCODE As String, ByVal strNAME As String, ByVal strTYPE As String, ByVal decCOMM_PERCENT As Decimal, ByVal strCOMM_TYPE As String, ByVal decLOW1 As Decimal, ByVal decHIGH1 As Decimal, ByVal decPERCENT1 As Decimal, ByVal decLOW2 As Decimal, ByVal decHIGH2 As Decimal, ByVal decPERCENT2 As Decimal, ByVal decLOW3 As Decimal, ByVal decHIGH3 As Decimal, ByVal decPERCENT3 As Decimal, ByVal decLOW4 As Decimal, ByVal decHIGH4 As Decimal, ByVal decPERCENT4 As Decimal, ByVal decLOW5 As Decimal, ByVal decHIGH5 As Decimal, ByVal decPERCENT5 As Decimal, ByVal decCOMM_PER_SALE As Decimal, ByVal strinactive As String)
        ' Every column but RECNUM, which picks the row, is written from the arguments, so each
        ' one must be supplied.
        Try
            ' RECNUM appears only in WHERE, so this overload can never change a row's RECNUM. For
            ' example, intRECNUM = 42 rewrites the 25 other columns of the row whose RECNUM is 42.
            ' If no row has 42, nothing changes and no error is raised, because the count from
            ' ExecuteNonQuery is not checked.
            Const strSQL As String = "UPDATE [SALESMAN] SET [COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, [ID] = @ID, [CODE] = @CODE, [NAME] = @NAME, [TYPE] = @TYPE, [COMM_PERCENT] = @COMM_PERCENT, [COMM_TYPE] = @COMM_TYPE, [LOW1] = @LOW1, [HIGH1] = @HIGH1, [PERCENT1] = @PERCENT1, [LOW2] = @LOW2, [HIGH2] = @HIGH2, [PERCENT2] = @PERCENT2, [LOW3] = @LOW3, [HIGH3] = @HIGH3, [PERCENT3] = @PERCENT3, [LOW4] = @LOW4, [HIGH4] = @HIGH4, [PERCENT4] = @PERCENT4, [LOW5] = @LOW5, [HIGH5] = @HIGH5, [PERCENT5] = @PERCENT5, [COMM_PER_SALE] = @COMM_PER_SALE, [inactive] = @inactive WHERE [RECNUM] = @RECNUM"
            ' The connection has the same lifetime as in the first Insert: it is opened here from
            ' g_strConnectionString and closed or disposed before returning.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' @RECNUM is bound first but is used only by the WHERE clause. SqlClient
                    ' matches parameters by name, so the order of these Add calls does not matter.
                    scCommand.Parameters.Add("@RECNUM", System.Data.SqlDbType.Int).Value = intRECNUM
                    scCommand.Parameters.Add("@COMPANY_ID", System.Data.SqlDbType.Int).Value = intCOMPANY_ID
                    scCommand.Parameters.Add("@BRANCH_ID", System.Data.SqlDbType.Int).Value = intBRANCH_ID
                    scCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = intID
                    scCommand.Parameters.Add("@CODE", System.Data.SqlDbType.VarChar).Value = strCODE
                    scCommand.Parameters.Add("@NAME", System.Data.SqlDbType.VarChar).Value = strNAME
                    scCommand.Parameters.Add("@TYPE", System.Data.SqlDbType.Char).Value = strTYPE
                    scCommand.Parameters.Add("@COMM_PERCENT", System.Data.SqlDbType.Decimal).Value = decCOMM_PERCENT
                    scCommand.Parameters.Add("@COMM_TYPE", System.Data.SqlDbType.Char).Value = strCOMM_TYPE
                    scCommand.Parameters.Add("@LOW1", System.Data.SqlDbType.Decimal).Value = decLOW1
                    scCommand.Parameters.Add("@HIGH1", System.Data.SqlDbType.Decimal).Value = decHIGH1
                    scCommand.Parameters.Add("@PERCENT1", System.Data.SqlDbType.Decimal).Value = decPERCENT1
                    scCommand.Parameters.Add("@LOW2", System.Data.SqlDbType.Decimal).Value = decLOW2
                    scCommand.Parameters.Add("@HIGH2", System.Data.SqlDbType.Decimal).Value = decHIGH2
                    scCommand.Parameters.Add("@PERCENT2", System.Data.SqlDbType.Decimal).Value = decPERCENT2
                    scCommand.Parameters.Add("@LOW3", System.Data.SqlDbType.Decimal).Value = decLOW3
                    scCommand.Parameters.Add("@HIGH3", System.Data.SqlDbType.Decimal).Value = decHIGH3
                    scCommand.Parameters.Add("@PERCENT3", System.Data.SqlDbType.Decimal).Value = decPERCENT3
                    scCommand.Parameters.Add("@LOW4", System.Data.SqlDbType.Decimal).Value = decLOW4
                    scCommand.Parameters.Add("@HIGH4", System.Data.SqlDbType.Decimal).Value = decHIGH4
                    scCommand.Parameters.Add("@PERCENT4", System.Data.SqlDbType.Decimal).Value = decPERCENT4
                    scCommand.Parameters.Add("@LOW5", System.Data.SqlDbType.Decimal).Value = decLOW5
                    scCommand.Parameters.Add("@HIGH5", System.Data.SqlDbType.Decimal).Value = decHIGH5
                    scCommand.Parameters.Add("@PERCENT5", System.Data.SqlDbType.Decimal).Value = decPERCENT5
                    scCommand.Parameters.Add("@COMM_PER_SALE", System.Data.SqlDbType.Decimal).Value = decCOMM_PER_SALE
                    scCommand.Parameters.Add("@inactive", System.Data.SqlDbType.Char).Value = strinactive
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Update: Error updating record in table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Updates a record in the "SALESMAN" table.
    ''' </summary>
    Friend Shared Sub Update(ByVal ParamArray aspParams() As SqlParameter)
        ' strSQL is built at run time from the parameter names, unlike the constant text in the
        ' full-column overloads.
        Dim strSQL As String
        ' aList collects one "[column] = @param" item for each parameter other than @RECNUM, in
        ' argument order. The <> test below runs under Option Compare Binary, so it is
        ' case-sensitive: "@recnum" would not be skipped and would land in SET as [recnum] =
        ' @recnum.
        Dim aList As New List(Of String)

        ' Builds one SET item per parameter, taking the column name from the parameter name
        ' without its leading '@'; @RECNUM picks the row. For @CODE, @NAME and @RECNUM the text is
        ' "UPDATE [SALESMAN] SET [CODE] = @CODE, [NAME] = @NAME WHERE [RECNUM] = @RECNUM". With
        ' no parameters the SET list is empty, so the server rejects it and the error comes back
        ' wrapped as an ApplicationException.
        Try
            ' Loop thru each SqlParameter and generate SQL command
            For Each scParam As SqlParameter In aspParams
                ' This check runs inside the Try, so its ApplicationException is caught by the
                ' general Catch and rethrown wrapped, giving "clsDbSALESMAN.Update: Error updating
                ' record in table "SALESMAN": Parameter name missing leading '@'. Parameter: CODE"
                ' for a parameter named CODE. It stops before any connection is opened.
                If (Not scParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)

                ' Add - [field_name] = @Param_Name
                If scParam.ParameterName <> "@RECNUM" Then aList.Add("[" & scParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & scParam.ParameterName)
            Next

            ' Add command sql and execute command
            strSQL = "UPDATE [SALESMAN] SET " & String.Join(", ", aList.ToArray) & " WHERE [RECNUM] = @RECNUM"

            ' The connection is opened only after the SQL text is built, so a malformed parameter
            ' name fails without reaching the server.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddRange attaches the caller's own SqlParameter objects with whatever type,
                    ' size and value the caller set, including DBNull.Value to store NULL. If no
                    ' @RECNUM was passed, WHERE refers to an undeclared variable and the server
                    ' rejects the statement. A name passed twice puts the same column twice in
                    ' SET, which SQL Server also rejects.
                    scCommand.Parameters.AddRange(aspParams)
                    ' Only the columns named in aspParams change; every other column of the
                    ' matched row keeps its stored value.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Update: Error updating record in table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Updates a record in the "SALESMAN" table.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal intRECNUM As Int32, ByVal intCOMPANY_ID As Int32, ByVal intBRANCH_ID As Int32, ByVal intID As Int32, ByVal strCODE As String, ByVal strNAME As String, ByVal strTYPE As String, ByVal decCOMM_PERCENT As Decimal, ByVal strCOMM_TYPE As String, ByVal decLOW1 As Decimal, ByVal decHIGH1 As Decimal, ByVal decPERCENT1 As Decimal, ByVal decLOW2 As Decimal, ByVal decHIGH2 As Decimal, ByVal decPERCENT2 As Decimal, ByVal decLOW3 As Decimal, ByVal decHIGH3 As Decimal, ByVal decPERCENT3 As Decimal, ByVal decLOW4 As Decimal, ByVal decHIGH4 As Decimal, ByVal decPERCENT4 As Decimal, ByVal decLOW5 As Decimal, ByVal decHIGH5 As Decimal, ByVal decPERCENT5 As Decimal, ByVal decCOMM_PER_SALE As Decimal, ByVal strinactive As String)
        ' This is the caller-owned-connection form of the full-column update: scConnection must
        ' already be open, and it stays open afterward.
        Try
            Const strSQL As String = "UPDATE [SALESMAN] SET [COMPANY_ID] = @COMPANY_ID, [BRANCH_ID] = @BRANCH_ID, [ID] = @ID, [CODE] = @CODE, [NAME] = @NAME, [TYPE] = @TYPE, [COMM_PERCENT] = @COMM_PERCENT, [COMM_TYPE] = @COMM_TYPE, [LOW1] = @LOW1, [HIGH1] = @HIGH1, [PERCENT1] = @PERCENT1, [LOW2] = @LOW2, [HIGH2] = @HIGH2, [PERCENT2] = @PERCENT2, [LOW3] = @LOW3, [HIGH3] = @HIGH3, [PERCENT3] = @PERCENT3, [LOW4] = @LOW4, [HIGH4] = @HIGH4, [PERCENT4] = @PERCENT4, [LOW5] = @LOW5, [HIGH5] = @HIGH5, [PERCENT5] = @PERCENT5, [COMM_PER_SALE] = @COMM_PER_SALE, [inactive] = @inactive WHERE [RECNUM] = @RECNUM"
            ' With no transaction argument, this throws when scConnection has a pending local
            ' transaction, and no Update overload takes a transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@RECNUM", System.Data.SqlDbType.Int).Value = intRECNUM
                scCommand.Parameters.Add("@COMPANY_ID", System.Data.SqlDbType.Int).Value = intCOMPANY_ID
                scCommand.Parameters.Add("@BRANCH_ID", System.Data.SqlDbType.Int).Value = intBRANCH_ID
                scCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = intID
                scCommand.Parameters.Add("@CODE", System.Data.SqlDbType.VarChar).Value = strCODE
                scCommand.Parameters.Add("@NAME", System.Data.SqlDbType.VarChar).Value = strNAME
                scCommand.Parameters.Add("@TYPE", System.Data.SqlDbType.Char).Value = strTYPE
                scCommand.Parameters.Add("@COMM_PERCENT", System.Data.SqlDbType.Decimal).Value = decCOMM_PERCENT
                scCommand.Parameters.Add("@COMM_TYPE", System.Data.SqlDbType.Char).Value = strCOMM_TYPE
                scCommand.Parameters.Add("@LOW1", System.Data.SqlDbType.Decimal).Value = decLOW1
                scCommand.Parameters.Add("@HIGH1", System.Data.SqlDbType.Decimal).Value = decHIGH1
                scCommand.Parameters.Add("@PERCENT1", System.Data.SqlDbType.Decimal).Value = decPERCENT1
                scCommand.Parameters.Add("@LOW2", System.Data.SqlDbType.Decimal).Value = decLOW2
                scCommand.Parameters.Add("@HIGH2", System.Data.SqlDbType.Decimal).Value = decHIGH2
                scCommand.Parameters.Add("@PERCENT2", System.Data.SqlDbType.Decimal).Value = decPERCENT2
                scCommand.Parameters.Add("@LOW3", System.Data.SqlDbType.Decimal).Value = decLOW3
                scCommand.Parameters.Add("@HIGH3", System.Data.SqlDbType.Decimal).Value = decHIGH3
                scCommand.Parameters.Add("@PERCENT3", System.Data.SqlDbType.Decimal).Value = decPERCENT3
                scCommand.Parameters.Add("@LOW4", System.Data.SqlDbType.Decimal).Value = decLOW4
                scCommand.Parameters.Add("@HIGH4", System.Data.SqlDbType.Decimal).Value = decHIGH4
                scCommand.Parameters.Add("@PERCENT4", System.Data.SqlDbType.Decimal).Value = decPERCENT4
                scCommand.Parameters.Add("@LOW5", System.Data.SqlDbType.Decimal).Value = decLOW5
                scCommand.Parameters.Add("@HIGH5", System.Data.SqlDbType.Decimal).Value = decHIGH5
                scCommand.Parameters.Add("@PERCENT5", System.Data.SqlDbType.Decimal).Value = decPERCENT5
                scCommand.Parameters.Add("@COMM_PER_SALE", System.Data.SqlDbType.Decimal).Value = decCOMM_PER_SALE
                scCommand.Parameters.Add("@inactive", System.Data.SqlDbType.Char).Value = strinactive
                ' The outcome matches the self-connected form: all 25 non-key columns of the
                ' matched row are overwritten in one statement.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSALESMAN.Update: Error updating record in table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Updates a record in the "SALESMAN" table.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter)
        Dim strSQL As String
        ' Builds the same text as the self-connected ParamArray overload, with the same
        ' case-sensitive @RECNUM test under Option Compare Binary.
        Dim aList As New List(Of String)

        ' Checking names and building the SQL happen before any command exists, so a bad parameter
        ' name throws before scConnection is used.
        Try
            ' Loop thru each SqlParameter and generate SQL command
            For Each scParam As SqlParameter In aspParams
                ' This exception is thrown inside the Try and rewrapped with the Update prefix, as
                ' in the other ParamArray overload.
                If (Not scParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)

                ' Add - [field_name] = @Param_Name
                If scParam.ParameterName <> "@RECNUM" Then aList.Add("[" & scParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & scParam.ParameterName)
            Next

            ' Add command sql and execute command
            strSQL = "UPDATE [SALESMAN] SET " & String.Join(", ", aList.ToArray) & " WHERE [RECNUM] = @RECNUM"

            ' Runs on the caller's open connection. Like the other caller-connection forms it
            ' takes no transaction, so it throws when that connection has a pending local
            ' transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' For example, passing only @inactive and @RECNUM produces "UPDATE [SALESMAN] SET
                ' [inactive] = @inactive WHERE [RECNUM] = @RECNUM", which changes one column of
                ' that row.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' All four Update overloads use this prefix, and the server's error text follows it,
            ' with the original kept as InnerException.
            Throw New ApplicationException("clsDbSALESMAN.Update: Error updating record in table ""SALESMAN"": " & ex.Message, ex)
        End Try
    End Sub
#End Region ' Table Update Methods

End Class
