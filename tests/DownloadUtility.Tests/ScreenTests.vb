Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Data.SqlClient

''' <summary>
''' The utility window and its screens, through the forms' own code.
''' </summary>
Public Class ScreenTests

    ''' <summary>
    ''' Downloads one quote with two lines and gives its invoice the PO number, as the accounting
    ''' system's user does. Returns the quote's RecordID.
    ''' </summary>
    Private Shared Function MakeInvoice(strPONumber As String, strWorkOrder As String) As Guid
        ' Downloads a quote whose two lines, products 1000 and 1002, have product detail rows, so
        ' both get real amounts on the invoice.
        Dim uidQuote As Guid = Guid.NewGuid
        Assert.Empty(DownloadTests.Download(
            uidQuote.ToString & ",1,100,SHOP,1," & strWorkOrder & ",ASSET-1,SUP,05/03/2026 9:05:00 AM,1",
            Guid.NewGuid.ToString & "," & uidQuote.ToString & ",S1,1000,RIV-004,RIVET 4MM,3,05/03/2026 9:05:00 AM" & vbCrLf &
            Guid.NewGuid.ToString & "," & uidQuote.ToString & ",S2,1002,DRL-010,DRILL,2,05/03/2026 9:05:00 AM"))
        ' The PO number is written straight to TRANSH; the subquery finds the invoice through the
        ' quote's TransHID in EXI_Quotes.
        Using cn As New SqlConnection(g_strConnectionString), cmd As New SqlCommand("UPDATE [TRANSH] SET [ORDER_NUMBER] = @PO WHERE [ID] = (SELECT [TransHID] FROM [EXI_Quotes] WHERE [RecordID] = @RecordID)", cn)
            cmd.Parameters.AddWithValue("@PO", strPONumber)
            cmd.Parameters.AddWithValue("@RecordID", uidQuote)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        Return uidQuote
    End Function

    Private Shared Function Search(frm As frmRivetInvoices, strPONumber As String) As Infragistics.Win.UltraWinGrid.RowsCollection
        ' Clearing the From-date tick leaves the PO number as the only filter, so the search does
        ' not depend on the invoice's date.
        frm.txtPONumber.Text = strPONumber
        frm.chkFromDate.Checked = False
        frm.btnSearch.PerformClick()
        Return frm.gridView.Rows
    End Function

    <Fact>
    Public Sub UtilityMenu_OpensTheWindowAndItsScreens()
        TestDatabase.EnsureStarted()
        ' The utility window is reached through the program's own start-up path, on the same UI
        ' thread the other screen tests use.
        UiThread.Run(Sub() StartUpTests.RunMain(AddressOf UseUtilityWindow))
    End Sub

    Private Shared Sub UseUtilityWindow()
        ' The menu item is reached through StartUpTests.ModuleProperty by its member name
        ' "m_utilityMenu" and clicked as a user would.
        StartUpTests.ModuleProperty(Of ToolStripItem)("m_utilityMenu").PerformClick()
        ' Single fails if the click opened no main window or more than one.
        Dim frm As frmMain = Application.OpenForms.OfType(Of frmMain).Single
        Dim pnl As Control = frm.SplitContainer1.Panel2
        ' The invoices screen is the first one placed in the right-hand panel.
        Assert.IsType(Of frmRivetInvoices)(pnl.Controls(0))
        ' The server name is waited for rather than read at once; it must show the loopback
        ' address and the test server's port.
        Assert.True(Dialogs.WaitFor(Function() frm.tstripServerName.Text = "127.0.0.1," & TestDatabase.Port))
        Assert.Equal("VeltaRio", frm.tstripDatabase.Text)
        Clicks.ClickItem(frm.UltraExplorerBar1, "Sync Master List")
        ' Single shows each new screen replaces the previous one in the panel instead of being
        ' added beside it.
        Assert.IsType(Of frmSyncToDevice)(Assert.Single(pnl.Controls.Cast(Of Control)))
        Clicks.ClickItem(frm.UltraExplorerBar1, "Settings")
        Assert.IsType(Of frmSettings)(Assert.Single(pnl.Controls.Cast(Of Control)))
        ' The Close item closes the main window itself, so no frmMain stays open.
        Clicks.ClickItem(frm.UltraExplorerBar1, "Close")
        Assert.Empty(Application.OpenForms.OfType(Of frmMain))
    End Sub

    <Fact>
    Public Sub Invoices_AreFoundByPONumberAndGroupedByIt()
        MakeInvoice("PO-J5", "WO-J5")
        UiThread.Run(Sub()
                         Using dlg As New Dialogs, frm As New frmRivetInvoices
                             frm.Show()
                             Dim rows = Search(frm, "PO-J5")
                             ' The results are grouped by PO, so the search yields one group-by
                             ' row holding the invoice's two lines.
                             Dim grp = Assert.Single(rows.All)
                             Assert.True(grp.IsGroupByRow)
                             Assert.Equal(2, grp.ChildBands(0).Rows.Count)
                             ' The columns are named "F2020 PO#" and "F2020 WO#", and carry the PO
                             ' written by MakeInvoice and the quote's work order.
                             Assert.Equal("PO-J5", grp.ChildBands(0).Rows(0).Cells("F2020 PO#").Value)
                             Assert.Equal("WO-J5", grp.ChildBands(0).Rows(0).Cells("F2020 WO#").Value)
                             ' A date range that leaves the invoice out.
                             frm.chkFromDate.Checked = True
                             ' The range starts one day after the quote's entry date, so the
                             ' invoice falls outside it and nothing is found.
                             frm.dtpFromDate.Value = New Date(2026, 3, 6)
                             frm.dtpToDate.Value = New Date(2026, 3, 7)
                             frm.btnSearch.PerformClick()
                             Assert.Equal(0, frm.gridView.Rows.Count)
                             ' Moving the start back to the entry date brings the one PO group
                             ' back.
                             frm.dtpFromDate.Value = New Date(2026, 3, 5)
                             frm.btnSearch.PerformClick()
                             Assert.Equal(1, frm.gridView.Rows.Count)
                             ' None of these searches may raise a message box.
                             Assert.Empty(dlg.Messages)
                         End Using
                     End Sub)
    End Sub

    <Fact>
    Public Sub ExportToExcel_WritesTheSelectedPOGroup()
        MakeInvoice("PO-J6", "WO-J6")
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".xlsx")
        UiThread.Run(Sub()
                         Using dlg As New Dialogs, frm As New frmRivetInvoices
                             frm.Show()
                             Search(frm, "PO-J6")
                             Clicks.ClickItem(frm.UltraExplorerBar1, "Export Invoices To Excel")
                             ' With no row chosen yet, the export refuses and shows this message.
                             Assert.Equal("Please choose a record!", Assert.Single(dlg.Messages))
                             ' A single invoice is no PO group: nothing to export.
                             frm.btnExpandAll.PerformClick()
                             ' After Expand All, row 1 is the first invoice line under the PO
                             ' group, row 0 being the group row itself.
                             Clicks.ClickRow(frm.gridView, 1)
                             dlg.FileName = strFile
                             Clicks.ClickItem(frm.UltraExplorerBar1, "Export Invoices To Excel")
                             Assert.Equal("Please choose a record!", dlg.Messages(1))
                             ' No file exists, so a single line does not lead to anything being
                             ' written.
                             Assert.False(File.Exists(strFile))
                             ' Choosing the group row itself is what the Excel export accepts.
                             Clicks.ClickRow(frm.gridView, 0)
                             Clicks.ClickItem(frm.UltraExplorerBar1, "Export Invoices To Excel")
                             Assert.Equal("Exported Successfully!", dlg.Messages(2))
                         End Using
                     End Sub)
        Using zip As ZipArchive = ZipFile.OpenRead(strFile)
            ' An .xlsx file is a zip archive, so the text of every part under xl/ is joined and
            ' searched for the exported values.
            Dim strText As String = String.Join("", zip.Entries.Where(Function(en) en.FullName.StartsWith("xl/")).Select(Function(en) New StreamReader(en.Open()).ReadToEnd()))
            Assert.Contains("WO-J6", strText)
            Assert.Contains("DRILL", strText)
            ' The RecordID column is not among those written to the sheet.
            Assert.DoesNotContain("RecordID", strText)
        End Using
    End Sub

    <Fact>
    Public Sub ExportToTextFile_WritesTheActivePOsInvoice()
        Dim uidQuote As Guid = MakeInvoice("PO-J7", "WO-J7")
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        ' The invoice number expected in the header is the invoice's REF1.
        Dim strInvoiceNo As String = TestDatabase.Query("SELECT [REF1] FROM [TRANSH] WHERE [ORDER_NUMBER] = @PO", New SqlParameter("@PO", "PO-J7")).Rows(0)(0)
        UiThread.Run(Sub()
                         Using dlg As New Dialogs, frm As New frmRivetInvoices
                             frm.Show()
                             Search(frm, "PO-J7")
                             frm.btnExpandAll.PerformClick()
                             ' A data row under the group exports the group's PO.
                             Clicks.ClickRow(frm.gridView, 1)
                             ' The active row must be a data row, not the group row, so the export
                             ' has to find the PO from the row's group.
                             Assert.False(frm.gridView.ActiveRow.IsGroupByRow)
                             dlg.FileName = strFile
                             Clicks.ClickItem(frm.UltraExplorerBar1, "Export Invoices To Text File")
                             Assert.Equal("Exported Successfully!", Assert.Single(dlg.Messages))
                         End Using
                     End Sub)
        ' Splitting on CRLF or LF gives exactly three pieces, a header and two detail lines; a
        ' line break after the last line would add an empty fourth piece.
        Dim astrLines As String() = File.ReadAllText(strFile).Split({vbCrLf, vbLf}, StringSplitOptions.None)
        ' The header holds work order, asset, location, entry date without time, invoice number
        ' and PO, separated by "|".
        Assert.Equal("HDR|WO-J7|ASSET-1|SHOP|05/03/2026|" & strInvoiceNo & "|PO-J7", astrLines(0))
        Assert.Equal(3, astrLines.Length)
        ' The line's unit price, then freight at 10% of it.
        Assert.Contains("DTL|RIV-004|RIVET 4MM|3.0000|EA|12.3450|1.23||S1", astrLines)
        ' Freight of 10% of 4.99 is 0.499, shown as 0.5: rounded to two places with no trailing
        ' zero, while 1.2345 shows as 1.23.
        Assert.Contains("DTL|DRL-010|DRILL|2.0000|EA|4.9900|0.5||S2", astrLines)
    End Sub

    <Fact>
    Public Sub SyncToDevice_SendsTheTickedListsWhileADeviceIsThere()
        TestDatabase.EnsureStarted()
        Dim strDeviceDocs As String = Path.Combine(TestDatabase.DeviceDir, "My Documents")
        UiThread.Run(Sub()
                         Using dlg As New Dialogs, frm As New frmSyncToDevice
                             frm.Show()
                             ' Before any device is present the screen shows its waiting status.
                             Assert.True(Dialogs.WaitFor(Function() frm.lblStatus.Text.StartsWith("Waiting for device...")))
                             DownloadTests.PlugIn()
                             ' The sync commands are enabled only once the device is reported
                             ' connected.
                             Assert.True(Dialogs.WaitFor(Function() frm.lblStatus.Text = "Device connected...." AndAlso frm.UltraExplorerBar1.Groups(0).Enabled))
                             ' All four lists are ticked, so the check below expects four
                             ' master-list files.
                             frm.chkBranch.Checked = True
                             frm.chkAccount.Checked = True
                             frm.chkSalesMan.Checked = True
                             frm.chkProduct.Checked = True
                             Clicks.ClickItem(frm.UltraExplorerBar1, "Sync To Device")
                             Assert.Empty(dlg.Messages)
                             DownloadTests.Unplug()
                             ' After unplugging, the screen must return to waiting and disable the
                             ' commands within 10 seconds.
                             Assert.True(Dialogs.WaitFor(Function() frm.lblStatus.Text.StartsWith("Waiting for device...") AndAlso Not frm.UltraExplorerBar1.Groups(0).Enabled, 10))
                         End Using
                     End Sub)
        Assert.True(Directory.Exists(Path.Combine(strDeviceDocs, "NewData")))
        Dim strMasterList As String = Path.Combine(strDeviceDocs, "MasterList")
        ' File names are sorted before comparing, since GetFiles gives no guaranteed order.
        Assert.Equal({"tbAccounts.csv", "tbBranches.csv", "tbProducts.csv", "tbSalesMan.csv"}, Directory.GetFiles(strMasterList).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray)
        ' The branches file holds exactly what ExportDataTableToCSV makes of the branch lookup
        ' list.
        Assert.Equal(clsMethods.ExportDataTableToCSV(clsDbBRANCH.GetBranchesLookupList), File.ReadAllText(Path.Combine(strMasterList, "tbBranches.csv")))
        ' The salesman named OLD REP in the test database is not written to the salesman list.
        Assert.DoesNotContain("OLD REP", File.ReadAllText(Path.Combine(strMasterList, "tbSalesMan.csv")))
    End Sub

    <Fact>
    Public Sub Settings_SavesBranchAndAccountOnlyWhenBothAreChosen()
        TestDatabase.EnsureStarted()
        ' The screen starts from the global branch, so it is set to 1 before the form opens.
        g_intBranchID = 1
        UiThread.Run(Sub()
                         Using dlg As New Dialogs, frm As New frmSettings
                             frm.Show()
                             Assert.Equal(g_intBranchID, frm.cboBranch.SelectedValue)
                             ' Index 0 counts as no branch chosen, so Save is refused with a
                             ' message.
                             frm.cboBranch.SelectedIndex = 0
                             Clicks.ClickItem(frm.UltraExplorerBar1, "Save")
                             Assert.Equal("Please select Branch", dlg.Messages(0))
                             frm.cboBranch.SelectedValue = 2
                             frm.cboGarneTec.SelectedIndex = 0
                             Clicks.ClickItem(frm.UltraExplorerBar1, "Save")
                             Assert.Equal("Please select GarneTec Account", dlg.Messages(1))
                             ' Neither refused Save changes the global branch; it is still 1.
                             Assert.Equal(1, g_intBranchID)
                             frm.cboGarneTec.SelectedValue = 100
                             Clicks.ClickItem(frm.UltraExplorerBar1, "Save")
                             Assert.Equal("Saved Successfully!", dlg.Messages(2))
                         End Using
                     End Sub)
        ' The saved settings are reloaded through LoadSettings, which shows both IDs and the
        ' branch description were stored.
        Dim stSaved As clsSettings = clsSettings.LoadSettings()
        Assert.Equal({2, 100}, {stSaved.BranchID, stSaved.GarneTecID})
        Assert.Equal("NORTH BRANCH", stSaved.BranchDesc)
        ' The global branch is reset so later tests start from branch 1.
        g_intBranchID = 1
    End Sub

End Class
