Imports System.IO
Imports System.Reflection
Imports System.Data.SqlClient

''' <summary>
''' A device with quote files is plugged in, the program downloads them and makes the
''' saved invoices; unplugging it is recorded for the sync screen.
''' </summary>
Public Class DownloadTests

    ''' <summary>
    ''' CSV rows written by the tests must follow these column orders; every quote in these tests
    ''' has IsRivetQuote set to 1.
    ''' </summary>
    Private Const QuotesHeader As String = "RecordID,BranchID,AccountID,Location,SaleManID,WorkOrderNo,AssetNo,SupplierCode,DateEntered,IsRivetQuote"
    Private Const DetailsHeader As String = "RecordID,QuoteRecordID,ServiceCode,ProductID,ItemCode,Description,Quantity,DateEntered"

    ''' <summary>
    ''' Quote and detail files sit in separate folders under the device's My Documents\Export, which
    ''' the program reads from when the device is plugged in.
    ''' </summary>
    Private Shared ReadOnly Property QuotesDir As String
        Get
            Return Path.Combine(TestDatabase.DeviceDir, "My Documents", "Export", "Quotes")
        End Get
    End Property

    Private Shared ReadOnly Property DetailsDir As String
        Get
            Return Path.Combine(TestDatabase.DeviceDir, "My Documents", "Export", "QuoteDetails")
        End Get
    End Property

    Private Shared Function DeviceConnected() As Boolean
        ' The program's connection state is a private static field of mdlStartUp, so it is read by
        ' reflection.
        Return CBool(GetType(mdlStartUp).GetField("m_blnIsDeviceConnected", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
    End Function

    ''' <summary>
    ''' Puts the files on the device, plugs it in and waits, pumping messages as the program's
    ''' loop does, until the program has handled it; then unplugs it. Returns the messages shown.
    ''' </summary>
    Friend Shared Function Download(strQuotesCsv As String, strDetailsCsv As String) As List(Of String)
        TestDatabase.EnsureStarted()
        Directory.CreateDirectory(QuotesDir)
        Directory.CreateDirectory(DetailsDir)
        ' The quote file and its details file share one GUID name, prefixed "Q" and "D", and a
        ' fresh GUID per call keeps downloads from overwriting each other's files.
        Dim strName As String = Guid.NewGuid.ToString("N") & ".csv"
        ' A Nothing argument leaves that file out, so a test can download quotes without details
        ' or the reverse.
        If strQuotesCsv IsNot Nothing Then File.WriteAllText(Path.Combine(QuotesDir, "Q" & strName), QuotesHeader & vbCrLf & strQuotesCsv)
        If strDetailsCsv IsNot Nothing Then File.WriteAllText(Path.Combine(DetailsDir, "D" & strName), DetailsHeader & vbCrLf & strDetailsCsv)
        Dim lstMessages As List(Of String) = Nothing
        ' Dialogs is created before plugging in so any message box the program opens is recorded
        ' and closed instead of blocking the thread; UiThread.Run waits for the work, so
        ' lstMessages is set when Return is reached.
        UiThread.Run(Sub()
                         Using dlg As New Dialogs
                             PlugIn()
                             Unplug()
                             lstMessages = dlg.Messages
                         End Using
                     End Sub)
        Return lstMessages
    End Function

    ''' <summary>
    ''' On the UI thread: plugs the device in and waits until the program has handled it.
    ''' </summary>
    Friend Shared Sub PlugIn()
        ' x_Activesync is assigned only when it is still Nothing, so repeated plug-ins reuse the
        ' same object.
        If mdlStartUp.x_Activesync Is Nothing Then mdlStartUp.x_Activesync = mdlStartUp.x_rapi.ActiveSync
        ' An empty "connected" file in the device folder marks the device as present and deleting
        ' it unplugs it; WaitFor pumps messages until the program's flag follows, or fails after
        ' 20 seconds.
        File.WriteAllText(Path.Combine(TestDatabase.DeviceDir, "connected"), "")
        Assert.True(Dialogs.WaitFor(AddressOf DeviceConnected))
    End Sub

    Friend Shared Sub Unplug()
        File.Delete(Path.Combine(TestDatabase.DeviceDir, "connected"))
        Assert.True(Dialogs.WaitFor(Function() Not DeviceConnected()))
    End Sub

    Private Shared Function Quote(uid As Guid) As DataRow
        ' Rows(0) throws when the quote was never stored, which fails the test at that point.
        Return TestDatabase.Query("SELECT [TransHID], [Synced] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID", New SqlParameter("@RecordID", uid)).Rows(0)
    End Function

    Private Shared Function Invoice(intTransHID As Integer) As DataRow
        Return TestDatabase.Query("SELECT [REF1], [LINE_COUNT], [AMOUNT], [BALANCE], [COST], [SUBTOTAL], [SALES_TAX], [ROUNDING], [ACCOUNT_ID], [YEAR], [PERIOD] FROM [TRANSH] WHERE [ID] = @ID", New SqlParameter("@ID", intTransHID)).Rows(0)
    End Function

    Private Shared Function Lines(intTransHID As Integer) As DataTable
        ' Ordering by POSITION makes the row index match the line's position on the invoice,
        ' starting at row 0 for position 1.
        Return TestDatabase.Query("SELECT [PRODDTL_ID], [QTY], [RRP], [UNIT_PRICE], [AMOUNT], [SALES_TAX], [UNIT_COST], [POSITION] FROM [TRANSL] WHERE [TRANSH_ID] = @ID ORDER BY [POSITION]", New SqlParameter("@ID", intTransHID))
    End Function

    Private Shared Function Reserved(intProdDtlID As Integer) As Decimal
        Return CDec(TestDatabase.Query("SELECT [QTY_RESERVED] FROM [PRODDTL] WHERE [ID] = @ID", New SqlParameter("@ID", intProdDtlID)).Rows(0)(0))
    End Function

    <Fact>
    Public Sub PluggedInDevice_QuotesBecomeSavedInvoicesAndUnplugIsRecorded()
        Dim uidA As Guid = Guid.NewGuid, uidB As Guid = Guid.NewGuid
        TestDatabase.EnsureStarted()
        ' Reservations are read before the download so only the change is checked, whatever
        ' earlier tests reserved.
        Dim decReservedA As Decimal = Reserved(5000), decReservedB As Decimal = Reserved(5001)

        ' Both quotes are for branch 1 and account 100; quote A has two lines, product 1000 and
        ' product 1003, and quote B has one line, product 1001.
        Dim lstMessages = Download(
            uidA.ToString & ",1,100,SHOP,1,WO-1,ASSET-7,SUP,05/03/2026 9:05:00 AM,1" & vbCrLf &
            uidB.ToString & ",1,100,SHOP,1,WO-2,ASSET-8,SUP,06/03/2026 10:15:00 AM,1",
            Guid.NewGuid.ToString & "," & uidA.ToString & ",S1,1000,RIV-004,RIVET 4MM,3,05/03/2026 9:05:00 AM" & vbCrLf &
            Guid.NewGuid.ToString & "," & uidA.ToString & ",S1,1003,GLV-001,GLOVES,2,05/03/2026 9:05:00 AM" & vbCrLf &
            Guid.NewGuid.ToString & "," & uidB.ToString & ",S2,1001,RIV-006,RIVET 6MM,4,06/03/2026 10:15:00 AM")

        ' No messages means the import raised no error, and the empty folders show that both files
        ' were removed from the device once imported.
        Assert.Empty(lstMessages)
        Assert.Empty(Directory.GetFiles(QuotesDir))
        Assert.Empty(Directory.GetFiles(DetailsDir))
        ' After Unplug the global sync state records the disconnect.
        Assert.Equal(DeviceConnStatus.JustDisconnected, g_DeviceSynchronised)

        ' Quote A: 3 x 12.345 = 37.04, tax 3.70, total 40.74 rounded to 40.75; the line without a
        ' product detail row is saved with zero amounts.
        Dim drA As DataRow = Quote(uidA)
        Assert.True(CBool(drA("Synced")))
        Dim drInvA As DataRow = Invoice(drA("TransHID"))
        Assert.Equal(2, CInt(drInvA("LINE_COUNT")))
        ' COST 21.3 is 3 × the line's unit cost 7.1, and ROUNDING is the rounded total minus the
        ' unrounded one: 40.75 − 40.74 = 0.01.
        Assert.Equal(New Decimal() {40.75D, 40.75D, 21.3D, 37.04D, 3.7D, 0.01D}, {drInvA("AMOUNT"), drInvA("BALANCE"), drInvA("COST"), drInvA("SUBTOTAL"), drInvA("SALES_TAX"), drInvA("ROUNDING")}.Select(Function(o) CDec(o)).ToArray)
        ' YEAR and PERIOD come back as Short, so the expected values carry the S suffix; boxed
        ' Integers would not compare equal to them.
        Assert.Equal(New Object() {2026S, 3S}, {drInvA("YEAR"), drInvA("PERIOD")})
        Dim dtLinesA As DataTable = Lines(drA("TransHID"))
        ' The expected values follow Lines' SELECT order; RRP 13.58 is 12.345 × 1.1 = 13.5795 to
        ' the cent.
        Assert.Equal(New Object() {5000, 3D, 13.58D, 12.345D, 37.04D, 3.7D, 7.1D, 1}, dtLinesA.Rows(0).ItemArray)
        ' Product 1003 has no product detail row, so PRODDTL_ID is 0 and the line keeps only its
        ' quantity and its position, 2.
        Assert.Equal(New Object() {0, 2D, 0D, 0D, 0D, 0D, 0D, 2}, dtLinesA.Rows(1).ItemArray)
        ' Only the line with a detail row reserves stock: row 5000 rises by its quantity, 3.
        Assert.Equal(decReservedA + 3, Reserved(5000))

        ' Quote B: 4 x 14.99 = 59.96, tax 6.00, total 65.96 rounded to 65.95.
        Dim intTransHB As Integer = Quote(uidB)("TransHID")
        Dim drInvB As DataRow = Invoice(intTransHB)
        ' Here ROUNDING is negative: 65.95 − 65.96 = −0.01, and COST 34 is for the four units.
        Assert.Equal(New Decimal() {65.95D, 34D, 59.96D, 6D, -0.01D}, {drInvB("AMOUNT"), drInvB("COST"), drInvB("SUBTOTAL"), drInvB("SALES_TAX"), drInvB("ROUNDING")}.Select(Function(o) CDec(o)).ToArray)
        ' Quotes imported in one download get consecutive invoice numbers in file order, so B's
        ' REF1 is A's plus one.
        Assert.Equal(CInt(drInvA("REF1")) + 1, CInt(drInvB("REF1")))
        Assert.Equal(decReservedB + 4, Reserved(5001))
    End Sub

    <Fact>
    Public Sub QuoteSentAgain_UpdatesItsInvoiceAndReservesOnlyTheChange()
        Dim uidQuote As Guid = Guid.NewGuid, uidLine As Guid = Guid.NewGuid
        Dim strQuote As String = uidQuote.ToString & ",1,101,SHOP,2,WO-3,ASSET-9,SUP,07/03/2026 8:00:00 AM,1"
        ' The line's RecordID is fixed and only the quantity, {0}, changes between the two
        ' downloads, so the second file is the same quote sent again.
        Dim strLine As String = uidLine.ToString & "," & uidQuote.ToString & ",S3,1002,DRL-010,DRILL,{0},07/03/2026 8:00:00 AM"
        Assert.Empty(Download(strQuote, String.Format(strLine, 3)))
        Dim intTransHID As Integer = Quote(uidQuote)("TransHID")
        Dim decReserved As Decimal = Reserved(5002)
        ' The invoice count is taken after the first download, so any new TRANSH row from the
        ' second would show up.
        Dim intInvoices As Integer = TestDatabase.Query("SELECT [ID] FROM [TRANSH]").Rows.Count

        Assert.Empty(Download(strQuote, String.Format(strLine, 5)))

        ' The re-sent quote keeps its TransHID, and the TRANSH count is unchanged, so no second
        ' invoice was made.
        Assert.Equal(intTransHID, CInt(Quote(uidQuote)("TransHID")))
        Assert.Equal(intInvoices, TestDatabase.Query("SELECT [ID] FROM [TRANSH]").Rows.Count)
        ' The line is updated in place, not added, so the invoice still has exactly one line, now
        ' with quantity 5.
        Dim drLine As DataRow = Assert.Single(Lines(intTransHID).Rows.Cast(Of DataRow))
        Assert.Equal(5D, CDec(drLine("QTY")))
        ' 5 x 4.99 = 24.95, tax 2.50 (2.495 to even), total 27.45.
        Assert.Equal(New Decimal() {27.45D, 24.95D, 2.5D, 0D}, {Invoice(intTransHID)("AMOUNT"), Invoice(intTransHID)("SUBTOTAL"), Invoice(intTransHID)("SALES_TAX"), Invoice(intTransHID)("ROUNDING")}.Select(Function(o) CDec(o)).ToArray)
        ' Only the difference is reserved: 5 − 3 = 2 more on detail row 5002.
        Assert.Equal(decReserved + 2, Reserved(5002))
    End Sub

    <Fact>
    Public Sub QuoteFileWithoutGuid_ShowsTheErrorAndStaysOnTheDevice()
        ' The quote's first field is not a GUID, so its RecordID cannot be parsed; the detail line
        ' is valid on its own.
        Dim lstMessages = Download("not-a-guid,1,100,SHOP,1,WO-4,A,SUP,05/03/2026 9:05:00 AM,1",
            Guid.NewGuid.ToString & "," & Guid.NewGuid.ToString & ",S1,1000,RIV-004,RIVET 4MM,1,05/03/2026 9:05:00 AM")
        ' The import stops at the first failure and shows one message for it.
        Assert.StartsWith("Error in importing quotes: ", Assert.Single(lstMessages))
        ' The quote details wait on the device with their quotes.
        Assert.Single(Directory.GetFiles(QuotesDir))
        Assert.Single(Directory.GetFiles(DetailsDir))
        ' The files are deleted here because later downloads read the same folders and would meet
        ' the bad quote again.
        File.Delete(Directory.GetFiles(QuotesDir)(0))
        File.Delete(Directory.GetFiles(DetailsDir)(0))
    End Sub

End Class
