Imports System.Data.SqlClient

''' <summary>
''' The program's own data-access code, through Mono's SqlClient, against the SQL Server stand-in.
''' </summary>
Public Class DataAccessTests

    <Fact>
    Public Sub ConnectToDatabase_TrueOnTheServerFalseWhereNothingListens()
        TestDatabase.EnsureStarted()
        ' The configured connection string must connect; the second points at port 1 on the
        ' loopback address, where nothing listens, and its two-second Connect Timeout makes the
        ' failure quick, so ConnectToDatabase has to return False rather than throw.
        Assert.True(clsMethods.ConnectToDatabase(g_strConnectionString))
        Assert.False(clsMethods.ConnectToDatabase("Data Source=127.0.0.1,1;Initial Catalog=VeltaRio;User ID=sa;Password=test;Connect Timeout=2"))
    End Sub

    <Fact>
    Public Sub GetBranches_ReturnsTheBranches()
        TestDatabase.EnsureStarted()
        Dim dt As DataTable = clsDbBRANCH.GetBranches
        ' The test database holds two branches, and the first row returned is ID 1, "HEAD OFFICE";
        ' comparing both values as one array reports the pair together when either differs.
        Assert.Equal(New Object() {1, "HEAD OFFICE"}, {dt.Rows(0)("ID"), dt.Rows(0)("DESC")})
        Assert.Equal(2, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub GetIDByFieldName_HandsOutSuccessiveNumbers()
        TestDatabase.EnsureStarted()
        ' Only the step between two calls is checked, so the test holds whatever value the counter
        ' has reached from earlier tests or runs.
        Dim intFirst As Integer = clsDbIDSYS.GetIDByFieldName("TRANSH_ID", "TRANSH")
        Assert.Equal(intFirst + 1, clsDbIDSYS.GetIDByFieldName("TRANSH_ID", "TRANSH"))
        ' -1 when the new number is already an invoice's REF2; the sync then asks again.
        Dim intInvoice As Integer = -1
        While intInvoice = -1
            intInvoice = clsDbGLSYS.GetIDByFieldName(1, "[SAVED_INVOICE#]", "")
        End While
        ' Once a number is handed out, the next call is expected to give the following one,
        ' mirroring the TRANSH_ID check above.
        Assert.Equal(intInvoice + 1, clsDbGLSYS.GetIDByFieldName(1, "[SAVED_INVOICE#]", ""))
    End Sub

    <Fact>
    Public Sub FullRecordUpdate_ChangesOnlyItsOwnRow()
        TestDatabase.EnsureStarted()
        ' ORDER BY [RECNUM] makes the before and after tables line up row for row, so index 0 is
        ' the same record in both.
        Dim strSQL As String = "SELECT [RECNUM], [COMPANY_ID], [BRANCH_ID], [YEAR], [PERIOD], [START_DATE], [END_DATE], [CLOSED], [U_CLOSED], [DAYS_FOR_PERIOD] FROM [GLCALNDR] ORDER BY [RECNUM]"
        Dim dtBefore As DataTable = TestDatabase.Query(strSQL)
        Dim dr As DataRow = dtBefore.Rows(0)
        ' Every argument is row 0's current value except CLOSED, which becomes "Y", so the only
        ' legitimate change is that one column of that one record.
        clsDbGLCALNDR.Update(dr("RECNUM"), dr("COMPANY_ID"), dr("BRANCH_ID"), dr("YEAR"), dr("PERIOD"), dr("START_DATE"), dr("END_DATE"), "Y", dr("U_CLOSED"), dr("DAYS_FOR_PERIOD"))
        Dim dtAfter As DataTable = TestDatabase.Query(strSQL)
        Assert.Equal("Y", dtAfter.Rows(0)("CLOSED"))
        For i As Integer = 1 To dtBefore.Rows.Count - 1
            ' Comparing whole ItemArrays of every other row shows the update was limited to its
            ' own RECNUM and touched nothing else in the table.
            Assert.Equal(dtBefore.Rows(i).ItemArray, dtAfter.Rows(i).ItemArray)
        Next
    End Sub

    <Fact>
    Public Sub RolledBackTransaction_LeavesNothing()
        TestDatabase.EnsureStarted()
        Dim strSQL As String = "SELECT [QTY_RESERVED] FROM [PRODDTL] WHERE [PRODUCT_ID] = @PRODUCT_ID AND [BRANCH_ID] = @BRANCH_ID"
        ' The baseline is read on its own connection, outside the transaction below, so it is the
        ' committed value.
        Dim decBefore As Decimal = TestDatabase.Query(strSQL, New SqlParameter("@PRODUCT_ID", 1000), New SqlParameter("@BRANCH_ID", 2)).Rows(0)(0)
        ' A saved invoice line that a quote sent again updates.
        TestDatabase.Query("INSERT INTO [TRANSH] ([ID], [AMOUNT]) VALUES (@ID, 10)", New SqlParameter("@ID", 9001))
        TestDatabase.Query("INSERT INTO [TRANSL] ([ID], [TRANSH_ID], [QTY]) VALUES (@ID, 9001, 3)", New SqlParameter("@ID", 9002))
        Using cn As New SqlConnection(g_strConnectionString)
            cn.Open()
            ' Each data-access call is given the same connection and transaction, so all three
            ' writes belong to tn and are undone together.
            Using tn As SqlTransaction = cn.BeginTransaction()
                Dim dr As DataRow = clsDbPRODDTL.GetDataTable(cn, tn, New SqlParameter("@PRODUCT_ID", 1000), New SqlParameter("@BRANCH_ID", 2)).Rows(0)
                clsDbPRODDTL.UpdateProductDetail(cn, tn, dr("RECNUM"), New SqlParameter("@QTY_RESERVED", decBefore + 50))
                clsDbTRANSL.UpdateSavedInvoiceDetails(cn, tn, 9002, New SqlParameter("@QTY", 5))
                clsDbTRANSH.UpdateSavedInvoice(cn, tn, 9001, New SqlParameter("@AMOUNT", 20))
                ' Rolling back instead of committing means none of the three updates may survive;
                ' the checks below read through fresh connections after the transaction is
                ' disposed.
                tn.Rollback()
            End Using
        End Using
        ' The reservation is back at its baseline, not baseline + 50.
        Assert.Equal(decBefore, CDec(TestDatabase.Query(strSQL, New SqlParameter("@PRODUCT_ID", 1000), New SqlParameter("@BRANCH_ID", 2)).Rows(0)(0)))
        ' The line keeps quantity 3, not the 5 written inside the transaction, and the header
        ' keeps amount 10, not 20.
        Assert.Equal(3D, CDec(TestDatabase.Query("SELECT [QTY] FROM [TRANSL] WHERE [ID] = @ID", New SqlParameter("@ID", 9002)).Rows(0)(0)))
        Assert.Equal(10D, CDec(TestDatabase.Query("SELECT [AMOUNT] FROM [TRANSH] WHERE [ID] = @ID", New SqlParameter("@ID", 9001)).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub MissingTable_RaisesTheCodesOwnErrorWithTheServerMessage()
        TestDatabase.EnsureStarted()
        ' clsDbEXI_Quotes reads the global g_strConnectionString, so the test swaps it and must
        ' restore it in Finally or every later test would run against the new database.
        Dim strSaved As String = g_strConnectionString
        ' A database that was never upgraded has no EXI_Quotes.
        g_strConnectionString = TestDatabase.ConnectionString(TestDatabase.StartServer())
        Try
            Dim ex = Assert.Throws(Of ApplicationException)(Sub() clsDbEXI_Quotes.CheckExistingByRecID(Guid.NewGuid))
            ' The wrapper message names the class and method, then the table in double quotes,
            ' then a colon before the server's own text.
            Assert.StartsWith("clsDbEXI_Quotes.CheckExistingByRecID: Error retrieving data from table ""EXI_Quotes"": ", ex.Message)
            ' The original SqlException is kept as InnerException, and its message names the
            ' missing table.
            Assert.IsType(Of SqlException)(ex.InnerException)
            Assert.Contains("EXI_Quotes", ex.InnerException.Message)
        Finally
            g_strConnectionString = strSaved
        End Try
    End Sub

End Class
