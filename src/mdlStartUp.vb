' Runs as a tray application that moves quotes taken on a mobile device into the sales database as
' saved invoices. Main ends other copies of the program, loads settings into globals, retries the
' database connection through a dialog, upgrades the schema, then hooks ActiveSync events on the
' shared RAPI object and runs a message loop with no form. Each ActiveSync connection triggers
' SyncData. It imports quote CSV files, then quote-detail CSV files, from the device into staging
' tables, and posts the staging rows as invoice headers and lines in one transaction. Each step
' runs only if the one before it returned True.
Imports OpenNETCF.Desktop.Communication
Imports System.IO
Imports Valtatia.VeltaRio.MySQLDatabase
Imports Valtatia.VeltaRio.DownloadUtility.MySQLDatabase

Module mdlStartUp


    ''' <summary>
    ''' Written only by the ActiveSync handlers. It is False while a sync runs and after a
    ''' disconnect, and True once SyncData has returned inside the Active handler.
    ''' </summary>
    Private m_blnIsDeviceConnected As Boolean = False

    ''' <summary>
    ''' The one RAPI instance, created when the module loads. The Active and Disconnect handlers use
    ''' it to connect and disconnect, and both import functions use it to list, copy and delete
    ''' files on the device.
    ''' </summary>
    Public WithEvents x_rapi As New RAPI
    ''' <summary>
    ''' Assigned in Main from x_rapi.ActiveSync. Because the field is WithEvents, that assignment
    ''' attaches the Active and Disconnect handlers at the bottom of this module.
    ''' </summary>
    Public WithEvents x_Activesync As ActiveSync

    ''' <summary>
    ''' The tray icon is the only visible UI while the program waits for a device; its balloon and
    ''' context menu lead to the main window.
    ''' </summary>
    Private WithEvents m_NotifyIcon As New NotifyIcon

    ''' <summary>
    ''' Main assigns these from the context menu's Items.Add. Being WithEvents, each assignment
    ''' binds the matching Click handler below.
    ''' </summary>
    Private WithEvents m_utilityMenu As ToolStripItem
    Private WithEvents m_settingsMenu As ToolStripItem
    Private WithEvents m_exitMenu As ToolStripItem

    ''' <summary>
    ''' Created in SyncData only when it is not silent. It is closed and disposed after the sync
    ''' finishes or fails.
    ''' </summary>
    Private m_frmWait As frmWait

    ''' <summary>
    ''' Ends every other running process whose name matches this one, so the copy just started keeps
    ''' running alone. Any exception, such as being denied access to a process, is swallowed.
    ''' Because the Try wraps the whole loop, the first failure stops the remaining processes from
    ''' being checked.
    ''' </summary>
    Private Sub KillProcess()
        Try

            Dim processes As Process() = Process.GetProcesses
            For Each p As Process In processes
                If p.ProcessName = Process.GetCurrentProcess.ProcessName Then
                    ' The Id comparison is what spares the current process, since it also appears
                    ' in the list with the same name.
                    If Not p.Id = Process.GetCurrentProcess.Id Then p.Kill()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the application settings into the globals that the rest of the program reads. Main
    ''' calls this before ConnectToDatabase, which uses g_strConnectionString set here.
    ''' </summary>
    Private Sub ConfigurationSettings()
        g_strConnectionString = g_AppSettings.SQLConnectionString
        g_strDeviceIndicateSyncDir = g_AppSettings.IndicateSyncDir
        g_strDeviceMasterListDir = g_AppSettings.MasterListDir
        ' ImportQuotes enumerates this device folder, and ImportQuoteDetails enumerates the next
        ' one, for CSV files.
        g_strExportQuotesDir = g_AppSettings.ExportQuotestDir
        g_strExportQuoteDetailsDir = g_AppSettings.ExportQuoteDetailsDir
        g_intBranchID = g_AppSettings.BranchID
        g_strBranchDesc = g_AppSettings.BranchDesc
        g_intGarneTecID = g_AppSettings.GarneTecID
    End Sub

    ''' <summary>
    ''' Hands the module-level upgrade list to DoUpgradeDatabase. Any failure is rethrown as a new
    ''' exception carrying the original type and message. Main catches it, shows it, and returns
    ''' without starting the tray loop.
    ''' </summary>
    Private Sub CheckDatabaseVersion()
        Try
            Dim p_udUpgrades As UpgradeDetail() = modDbUpgrade.g_udUpgrades

            DoUpgradeDatabase(g_strConnectionString, p_udUpgrades)
        Catch ex As Exception
            Throw New Exception("Failed to check/upgrade database. " & vbNewLine & vbNewLine & "Exception: " & ex.GetType().ToString & vbNewLine & "Message: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a wait window unless blnSilent is set, then runs the import and post chain. Any
    ''' exception shows its message and restarts the application, which replaces the running
    ''' instance and its tray state.
    ''' </summary>
    Private Sub SyncData(blnSilent As Boolean)
        Try
            ' Set before any work starts. This way a later unplug moves the status to
            ' JustDisconnected, because the Disconnect handler leaves only ProgramStart unchanged.
            g_DeviceSynchronised = DeviceConnStatus.Connected

            If blnSilent = False Then
                m_frmWait = New frmWait("Downloading data from mobile. Please wait...", True)
                m_frmWait.Text = Application.ProductName
                m_frmWait.TopMost = True
                m_frmWait.Show()
                m_frmWait.BringToFront()
            End If

            ' Pumps pending messages so the wait window can paint before SyncDataFromDevice blocks
            ' the UI thread with synchronous device and database work.
            Application.DoEvents()
            Application.DoEvents()
            Application.DoEvents()

            SyncDataFromDevice()

            m_frmWait.Close()
            m_frmWait.Dispose()

            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message & vbNewLine & vbNewLine & "Application will be restarted!", "Error")
            m_frmWait.Close()
            m_frmWait.Dispose()
            Application.DoEvents()
            Application.Restart()
        End Try

    End Sub

    ''' <summary>
    ''' Each stage runs only if the previous one returned True. The import functions show their own
    ''' error and return False, so a failed quote import leaves the detail files on the device for
    ''' the next connection. Posting happens only after both imports succeed.
    ''' </summary>
    Private Sub SyncDataFromDevice()

        Dim blnIsOK As Boolean = False

        blnIsOK = ImportQuotes()

        If blnIsOK Then blnIsOK = ImportQuoteDetails()

        ' Returns no status. Its exceptions travel up to SyncData's handler, which restarts the
        ' application.
        If blnIsOK Then SyncQuotesToVeltaRio()

    End Sub

    ''' <summary>
    ''' Turns staging quotes with Synced = False and Exported = False into saved invoice headers
    ''' (TRANSH) and lines (TRANSL). It reserves stock per line and stamps the staging rows with the
    ''' new IDs. Every read and write that receives p_cnSql and p_tnSql shares one transaction,
    ''' committed only after all quotes are processed. An exception before the commit leaves the
    ''' Using block, and disposing an uncommitted SqlTransaction rolls it back, so no quote is half
    ''' posted.
    ''' </summary>
    Private Sub SyncQuotesToVeltaRio()

        Using p_cnSql As New SqlClient.SqlConnection(g_strConnectionString)
            p_cnSql.Open()

            Using p_tnSql As SqlClient.SqlTransaction = p_cnSql.BeginTransaction("GetIDSysTransaction")

                ' Only quotes not yet posted and not marked exported are picked up. ImportQuotes
                ' resets Synced to False when a quote arrives again, which brings it back into
                ' this set.
                Dim p_dtQuotes As DataTable = clsDbEXI_Quotes.GetDataTable(p_cnSql, p_tnSql, New SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@Synced", False) _
                     , New SqlClient.SqlParameter("@Exported", False) _
                     })

                For Each p_drQuote As DataRow In p_dtQuotes.Rows
                    Dim p_blnIsUpdate As Boolean = False

                    ' These casts rely on implicit conversion. A DBNull in RecordID, AccountID,
                    ' SaleManID, BranchID, DateEntered or TransHID throws, and the whole
                    ' transaction is rolled back.
                    Dim p_uidQuoteRecordID As Guid = p_drQuote("RecordID")
                    Dim p_intAccountID As Integer = p_drQuote("AccountID")
                    Dim p_intSalesmanID As Integer = p_drQuote("SaleManID")
                    Dim p_intBranchID As Integer = p_drQuote("BranchID")
                    ' Concatenating with an empty string turns a DBNull asset number into an empty
                    ' string instead of throwing.
                    Dim p_strTransDesc As String = p_drQuote("AssetNo") & ""
                    ' These values are the same for every quote and are passed unchanged to
                    ' InsertSavedInvoice.
                    Dim p_intCompanyID As Integer = 1
                    Dim p_intMessagesID As Integer = 4
                    Dim p_intLineCount As Integer = 0
                    Dim p_strInvoiceType As String = "I"
                    Dim p_intInvoiceStatus As Integer = 1
                    Dim p_intHoursStatus As Integer = 1
                    Dim p_datDateTrans As DateTime = p_drQuote("DateEntered")
                    Dim p_datDateEntered As DateTime = p_datDateTrans
                    Dim p_intGLYear As Integer = 0
                    Dim p_intGLPeriod As Integer = 0
                    Dim p_strDesc As String = ""
                    Dim p_strDesc2 As String = ""
                    Dim p_strSavedInvoiceNo As String = ""
                    Dim p_decTotalAmount As Decimal = 0
                    Dim p_decBalance As Decimal = 0
                    Dim p_decTotalCost As Decimal = 0
                    Dim p_decSubTotal As Decimal = 0
                    Dim p_decSalesTax As Decimal = 0
                    Dim p_decRounding As Decimal = 0
                    Dim p_strSource As String = "AC"
                    Dim p_strType As String = "PI"
                    Dim p_strOutstanding As String = "Y"
                    Dim p_strOrderNumber As String = ""
                    Dim p_strDespatchBy As String = ""
                    Dim p_strDelName As String = ""
                    Dim p_strDelAddress1 As String = ""
                    Dim p_strDelAddress2 As String = ""
                    Dim p_strDelSuburb As String = ""
                    Dim p_strDelState As String = ""
                    Dim p_strDelPostcode As String = ""
                    Dim p_intCreditPeriod As Integer = 0
                    Dim p_strJobStatus As String = "1"
                    Dim p_intHeaderPosition As Integer = 0
                    ' Creation, transaction and entry dates are all the quote's DateEntered.
                    Dim p_datDateCreated As Date = p_datDateTrans

                    Dim p_intTransHID As Integer = p_drQuote("TransHID")
                    ' A stored TransHID means the header already exists, so it is updated in
                    ' place. Otherwise a new ID is drawn, retrying with no limit for as long as
                    ' the generator returns -1 or 0.
                    If p_intTransHID <> -1 Then
                        p_blnIsUpdate = True
                    Else
                        Do While True
                            p_intTransHID = clsDbIDSYS.GetIDByFieldName("TRANSH_ID", "TRANSH")
                            If p_intTransHID = -1 Or p_intTransHID = 0 Then
                            Else
                                Exit Do
                            End If
                        Loop
                    End If

                    Dim p_strTransNum As String
                    Do While True
                        ' A saved invoice number is drawn for new and updated quotes alike, with
                        ' the same unbounded retry on "-1" or "0". Only InsertSavedInvoice
                        ' receives it, as both the transaction number and the saved invoice
                        ' number.
                        p_strTransNum = clsDbGLSYS.GetIDByFieldName(1, "[SAVED_INVOICE#]", "")
                        If p_strTransNum = "-1" Or p_strTransNum = "0" Then
                        Else
                            Exit Do
                        End If
                    Loop

                    p_strSavedInvoiceNo = p_strTransNum
                    ' Looks up the GL period by branch and quote date. With no matching row, year
                    ' and period stay 0 and are written that way.
                    Dim p_dtGLPeriod As DataTable = clsDbGLCALNDR.GetGLPeriod(p_intBranchID, p_datDateTrans)
                    If p_dtGLPeriod.Rows.Count > 0 Then
                        p_intGLYear = p_dtGLPeriod.Rows(0)("Year")
                        p_intGLPeriod = p_dtGLPeriod.Rows(0)("Period")
                    End If

                    ' Reads the quote's lines inside the same transaction, so lines staged for
                    ' this quote by ImportQuoteDetails are all included.
                    Dim p_dtQuoteDetails As DataTable = clsDbEXI_QuoteDetails.GetDataTable(p_cnSql, p_tnSql, New SqlClient.SqlParameter() _
                        {New SqlClient.SqlParameter("@QuoteRecordID", p_uidQuoteRecordID) _
                        })

                    ' Counts every detail row, including rows whose product has no branch record.
                    ' The count gives each line's 1-based position and, after the loop, the
                    ' header's line count.
                    Dim p_intNoLines As Integer = 0
                    For Each p_drQuoteDetail As DataRow In p_dtQuoteDetails.Rows
                        p_intNoLines += 1

                        Dim p_blnIsUpdateDetail As Boolean = False

                        Dim p_uidRecordID As Guid = p_drQuoteDetail("RecordID")
                        Dim p_intProductID As Integer = p_drQuoteDetail("ProductID")
                        Dim p_intProductDetailID As Integer = 0
                        Dim p_strProductDescription As String = p_drQuoteDetail("Description")
                        Dim p_decProductQuantity As Decimal = p_drQuoteDetail("Quantity")
                        Dim p_strUsePackQty As String = "Y"
                        Dim p_intPackQty As Integer = 1
                        Dim p_decProductTotalPrice As Decimal = 0
                        Dim p_decUnitPrice As Decimal = 0
                        Dim p_decProductSubTotal As Decimal = 0
                        Dim p_decProductUnitCost As Decimal = 0
                        Dim p_decProductSalesTax As Decimal = 0
                        Dim p_decTaxClaimable As Decimal = 0
                        ' Every line of the quote gets the same RTF block, with the quote's asset
                        ' number as its only text.
                        Dim p_strExtraDesc As String = "{\rtf1\ansi\deff0{\fonttbl{\f0\fswiss\fprq2\fcharset0 Arial;}}" & vbNewLine
                        p_strExtraDesc += "{\colortbl ;\red0\green0\blue0;}" & vbNewLine
                        p_strExtraDesc += "\viewkind4\uc1\pard\cf1\lang3081\f0\fs20 " & p_strTransDesc & "\par" & vbNewLine
                        p_strExtraDesc += "}" & vbNewLine
                        Dim p_strCostType As String = "5"
                        Dim p_strTaxCode As String = "G"
                        Dim p_decStockFile_RRP As Decimal = 0
                        Dim p_intPosition As Integer = p_intNoLines
                        Dim p_decSavedQuantity As Decimal = 0

                        Dim p_intTransLID As Integer = p_drQuoteDetail("TransLID")
                        ' An existing line keeps its TRANSL ID, and its saved quantity is read so
                        ' the stock reservation below changes only by the difference. A new line
                        ' draws a fresh ID, retrying on -1 or 0.
                        If p_intTransLID <> -1 Then
                            p_blnIsUpdateDetail = True
                            Dim p_dtSavedInvoiceDetails As DataTable = clsDbTRANSL.GetDataTable(p_cnSql, p_tnSql, New SqlClient.SqlParameter() _
                                {New SqlClient.SqlParameter("@ID", p_intTransLID) _
                                })
                            If p_dtSavedInvoiceDetails.Rows.Count > 0 Then
                                p_decSavedQuantity = p_dtSavedInvoiceDetails.Rows(0).Item("QTY")
                            End If
                        Else
                            Do While True
                                p_intTransLID = clsDbIDSYS.GetIDByFieldName("TRANSL_ID", "TRANSL")
                                If p_intTransLID = -1 Or p_intTransLID = 0 Then
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If

                        Dim p_dtProductDetail As DataTable

                        ' Looks up the product's stock record for the quote's branch. With no row,
                        ' every price, cost and tax stays 0. The line is still written, but it
                        ' adds nothing to the header totals and reserves no stock.
                        p_dtProductDetail = clsDbPRODDTL.GetDataTable(p_cnSql, p_tnSql, New SqlClient.SqlParameter() _
                            {New SqlClient.SqlParameter("@PRODUCT_ID", p_intProductID) _
                             , New SqlClient.SqlParameter("@BRANCH_ID", p_intBranchID) _
                             })

                        If p_dtProductDetail.Rows.Count > 0 Then
                            Dim p_drProductDetail As DataRow = p_dtProductDetail.Rows(0)

                            Dim p_intProductDetailRecNum As Integer = p_drProductDetail("RECNUM")
                            Dim p_decProductQuantityReserved As Decimal = p_drProductDetail("QTY_RESERVED")
                            p_intProductDetailID = p_drProductDetail("ID")
                            p_decStockFile_RRP = p_drProductDetail("RETAIL_PRICE")
                            ' 1.1 is a Double literal, so the product is computed in Double and
                            ' converted to Decimal before Math.Round, which rounds a midpoint to
                            ' even. Example: a retail price of 12.345 gives 13.5795, which rounds
                            ' to 13.58 and is stored as the line's RRP.
                            p_decProductTotalPrice = p_decStockFile_RRP * 1.1
                            p_decProductTotalPrice = Math.Round(p_decProductTotalPrice, 2)
                            ' The line amount is based on this price for the product, account and
                            ' branch, not on the retail price above.
                            p_decUnitPrice = clsDbPRODUCT.GetProductUnitPrice(p_cnSql, p_tnSql, p_intProductID, p_intAccountID, p_intBranchID)
                            ' Example: a quantity of 3 at 4.175 gives 12.525, which rounds half to
                            ' even to 12.52. The tax is then 12.52 × 0.1 = 1.252, which rounds to
                            ' 1.25, so this line adds 13.77 to the total.
                            p_decProductSubTotal = p_decProductQuantity * p_decUnitPrice
                            p_decProductSubTotal = Math.Round(p_decProductSubTotal, 2)
                            p_decProductSalesTax = p_decProductSubTotal * 0.1
                            p_decProductSalesTax = Decimal.Round(p_decProductSalesTax, 2)
                            p_decProductUnitCost = p_drProductDetail("AVERAGE_COST")

                            ' Only values already rounded to two places are added, so the running
                            ' total is an exact sum of cents.
                            p_decTotalAmount += p_decProductSubTotal + p_decProductSalesTax
                            p_decSubTotal += p_decProductSubTotal
                            p_decSubTotal = Decimal.Round(p_decSubTotal, 2)

                            p_decSalesTax += p_decProductSalesTax
                            p_decSalesTax = Decimal.Round(p_decSalesTax, 2)

                            ' The cost total is left unrounded here and is rounded once after all
                            ' lines, by DecimalRoundUpMoney.
                            p_decTotalCost += p_decProductUnitCost * p_decProductQuantity

                            ' Adjusts the reservation by the change in quantity. Example: 10
                            ' already reserved, a new quantity of 5 and 3 previously saved give
                            ' 12. A new line has a saved quantity of 0, so its full quantity is
                            ' added. A lowered quantity reduces the reservation.
                            Dim p_decStockFile_QTYRESERVED As Decimal = p_decProductQuantityReserved + (p_decProductQuantity - p_decSavedQuantity)
                            clsDbPRODDTL.UpdateProductDetail(p_cnSql, p_tnSql, p_intProductDetailRecNum _
                                , New SqlClient.SqlParameter("@QTY_RESERVED", p_decStockFile_QTYRESERVED) _
                                )
                            p_drProductDetail = Nothing
                        End If

                        ' An existing line gets only its quantities, prices, tax and position
                        ' rewritten. A new line is inserted in full, then its TransLID is written
                        ' back to the staging line so the next post updates it instead of
                        ' inserting it again.
                        If p_blnIsUpdateDetail Then
                            Dim p_listSqlParameters As New List(Of SqlClient.SqlParameter)
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@Qty", p_decProductQuantity))
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@QTY_ORDERED", p_decProductQuantity))
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@RRP", p_decProductTotalPrice))
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@UNIT_PRICE", p_decUnitPrice))
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@AMOUNT", p_decProductSubTotal))
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@UNIT_COST", p_decProductUnitCost))
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@SALES_TAX", p_decProductSalesTax))
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@STOCKFILE_PRICE", p_decStockFile_RRP))
                            p_listSqlParameters.Add(New SqlClient.SqlParameter("@POSITION", p_intPosition))
                            clsDbTRANSL.UpdateSavedInvoiceDetails(p_cnSql, p_tnSql, p_intTransLID, p_listSqlParameters.ToArray)
                        Else
                            clsDbTRANSL.InsertSavedInvoiceDetails(p_cnSql, p_tnSql _
                                , p_intCompanyID, p_intBranchID, p_intTransLID, p_intTransHID, p_intProductDetailID _
                                , p_intAccountID _
                                , p_datDateTrans, p_datDateEntered _
                                , p_intGLYear, p_intGLPeriod _
                                , p_strProductDescription, p_decProductQuantity, p_decProductQuantity _
                                , p_strUsePackQty _
                                , p_intPackQty, p_decProductTotalPrice _
                                , p_decUnitPrice, p_decProductSubTotal _
                                , p_decProductUnitCost, p_decProductSalesTax _
                                , p_decTaxClaimable, p_strSource _
                                , p_strType, p_strExtraDesc _
                                , p_strCostType, p_decStockFile_RRP, p_strTaxCode _
                                , p_intPosition, Nothing, Nothing)
                            clsDbEXI_QuoteDetails.Update(p_cnSql, p_tnSql, p_uidRecordID _
                                , New SqlClient.SqlParameter("@TransLID", p_intTransLID) _
                                )
                        End If

                    Next
                    ' Both fields equal the number of detail rows. A quote with no lines is posted
                    ' with a count of 0 and zero totals.
                    p_intHeaderPosition = p_intNoLines
                    p_intLineCount = p_intNoLines

                    ' The header amount and balance both use the rounded total, and the difference
                    ' is stored as rounding. Example: a total of 13.77 rounded to R stores R −
                    ' 13.77 as the rounding.
                    Dim p_decRoundedTotal As Decimal = clsMethods.DecimalRoundUpMoney(p_decTotalAmount)
                    p_decBalance = p_decRoundedTotal
                    p_decRounding = p_decRoundedTotal - p_decTotalAmount
                    p_decTotalCost = clsMethods.DecimalRoundUpMoney(p_decTotalCost)

                    ' An existing header gets only its count and totals refreshed. A new header is
                    ' inserted with every field built above.
                    If p_blnIsUpdate Then
                        Dim p_listSqlParameters As New List(Of SqlClient.SqlParameter)
                        p_listSqlParameters.Add(New SqlClient.SqlParameter("@LINE_COUNT", p_intLineCount))
                        p_listSqlParameters.Add(New SqlClient.SqlParameter("@AMOUNT", p_decRoundedTotal))
                        p_listSqlParameters.Add(New SqlClient.SqlParameter("@BALANCE", p_decBalance))
                        p_listSqlParameters.Add(New SqlClient.SqlParameter("@COST", p_decTotalCost))
                        p_listSqlParameters.Add(New SqlClient.SqlParameter("@SUBTOTAL", p_decSubTotal))
                        p_listSqlParameters.Add(New SqlClient.SqlParameter("@SALES_TAX", p_decSalesTax))
                        p_listSqlParameters.Add(New SqlClient.SqlParameter("@ROUNDING", p_decRounding))
                        clsDbTRANSH.UpdateSavedInvoice(p_cnSql, p_tnSql, p_intTransHID, p_listSqlParameters.ToArray())
                    Else
                        clsDbTRANSH.InsertSavedInvoice(p_cnSql, p_tnSql _
                            , p_intTransHID, p_intAccountID, p_intSalesmanID _
                            , p_intCompanyID, p_intBranchID, p_intMessagesID, p_strTransNum, p_strSavedInvoiceNo _
                            , p_intLineCount, p_strInvoiceType, p_intInvoiceStatus _
                            , p_intHoursStatus, p_datDateTrans, p_datDateEntered _
                            , p_intGLYear, p_intGLPeriod, p_strDesc _
                            , p_strDesc2, p_decRoundedTotal, p_decBalance, p_decTotalCost _
                            , p_decSubTotal, p_decSalesTax, p_decRounding _
                            , p_strSource, p_strType, p_strOutstanding _
                            , p_strOrderNumber, p_strDespatchBy, p_strDelName _
                            , p_strDelAddress1, p_strDelAddress2, p_strDelSuburb, p_strDelState _
                            , p_strDelPostcode, p_intCreditPeriod, p_strJobStatus _
                            , p_intHeaderPosition, p_datDateCreated, Nothing, Nothing)
                    End If

                    ' Writing TransHID and Synced = True excludes the quote from the next post. If
                    ' the quote is imported again, ImportQuotes resets only Synced, so the stored
                    ' TransHID makes the next post update this header rather than create a second
                    ' one.
                    clsDbEXI_Quotes.Update(p_cnSql, p_tnSql, p_uidQuoteRecordID _
                        , New SqlClient.SqlParameter("@TransHID", p_intTransHID) _
                        , New SqlClient.SqlParameter("@Synced", True) _
                        )

                Next

                ' If the commit throws, a rollback is attempted and both errors are swallowed. The
                ' caller carries on as if the post succeeded, while the staging rows keep Synced =
                ' False and are picked up by the next post.
                Try
                    p_tnSql.Commit()
                Catch ex As Exception
                    Try
                        p_tnSql.Rollback()
                    Catch ex1 As Exception
                    End Try
                End Try
            End Using
            p_cnSql.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Copies each CSV file in the device's quotes folder to the local temp folder, reads it into a
    ''' table, and inserts or updates each row in the staging quotes table. It then deletes the
    ''' device file and the temp copy. Any error stops the loop and returns False after a message.
    ''' Files finished before the error are already gone from the device, while the failing file and
    ''' any later ones stay there for the next connection.
    ''' </summary>
    Private Function ImportQuotes() As Boolean
        Try

            Dim strTempPath As String = Path.GetTempPath()
            ' Lists only .csv files in the configured device folder; if there are none, the
            ' function returns True having done nothing.
            Dim p_flFile As FileList = x_rapi.EnumFiles(g_strExportQuotesDir & "\*.csv")

            If p_flFile.Count > 0 Then
                For i As Integer = 0 To p_flFile.Count - 1
                    Try

                        Dim fileInfo As FileInformation = p_flFile(i)
                        Dim p_strDownloadedFileName As String = strTempPath & "\" & fileInfo.FileName
                        Dim p_strExportedFileName As String = g_strExportQuotesDir & "\" & fileInfo.FileName


                        ' Copies from the device path to the local temp path, overwriting any temp
                        ' file of the same name left by an earlier run.
                        x_rapi.CopyFileFromDevice(p_strDownloadedFileName, p_strExportedFileName, True)

                        ' Columns are read by name below, so each file must provide RecordID,
                        ' BranchID, AccountID, Location, SaleManID, WorkOrderNo, AssetNo,
                        ' SupplierCode, DateEntered and IsRivetQuote.
                        Dim p_dtData As DataTable = clsMethods.ReadCSVFileToDataTable(p_strDownloadedFileName, ",", True)

                        For Each p_drRow As DataRow In p_dtData.Rows
                            ' A RecordID that is not valid GUID text makes the Guid constructor
                            ' throw FormatException. Rows already saved from this file stay saved,
                            ' and the file is left on the device.
                            Dim p_uid_QuoteRecordID As Guid = New Guid(p_drRow("RecordID").ToString)
                            Dim p_int_BranchID As Integer = p_drRow("BranchID")
                            Dim p_int_AccountID As Integer = p_drRow("AccountID")
                            Dim p_str_Location As String = p_drRow("Location")
                            Dim p_int_SaleManID As Integer = p_drRow("SaleManID")
                            Dim p_str_WorkOrderNo As String = p_drRow("WorkOrderNo") & ""
                            Dim p_str_AssetNo As String = p_drRow("AssetNo") & ""
                            Dim p_str_SupplierCode As String = p_drRow("SupplierCode") & ""
                            Dim p_dat_DateEntered As DateTime = clsMethods.ConvertStringToDate(p_drRow("DateEntered").ToString)
                            Dim p_bool_IsRivetQuote As Boolean = clsMethods.ConvertBitToBool(p_drRow("IsRivetQuote").ToString)

                            ' Rows are upserted by RecordID, so a file downloaded again, or a
                            ' repeated row, updates the same quote. New quotes get TransHID -1,
                            ' the marker SyncQuotesToVeltaRio tests for "no saved invoice yet".
                            If clsDbEXI_Quotes.CheckExistingByRecID(p_uid_QuoteRecordID) Then
                                '' Update
                                Dim p_listSqlParameters As New List(Of SqlClient.SqlParameter)
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@BranchID", p_int_BranchID))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@AccountID", p_int_AccountID))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@Location", p_str_Location))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@SaleManID", p_int_SaleManID))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@WorkOrderNo", p_str_WorkOrderNo))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@AssetNo", p_str_AssetNo))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@SupplierCode", p_str_SupplierCode))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@DateEntered", p_dat_DateEntered))
                                ' Resetting Synced is what sends an updated quote back through
                                ' SyncQuotesToVeltaRio.
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@Synced", False))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@IsRivetQuote", p_bool_IsRivetQuote))
                                clsDbEXI_Quotes.Update(p_uid_QuoteRecordID, p_listSqlParameters.ToArray)
                            Else
                                '' Insert
                                clsDbEXI_Quotes.Insert(p_uid_QuoteRecordID _
                                                       , p_int_BranchID _
                                                       , p_int_AccountID _
                                                       , p_str_Location _
                                                       , p_int_SaleManID _
                                                       , p_str_WorkOrderNo _
                                                       , p_str_AssetNo _
                                                       , p_str_SupplierCode _
                                                       , p_dat_DateEntered _
                                                       , -1 _
                                                       , False _
                                                       , False _
                                                       , p_bool_IsRivetQuote _
                                                       )
                            End If
                        Next

                        ' The device file is deleted only after every row in it has been saved.
                        ' Saves are not transactional, but rows are upserted by RecordID, so
                        ' importing a file again does not duplicate rows.
                        x_rapi.DeleteDeviceFile(p_strExportedFileName)

                        clsMethods.DeleteFile(p_strDownloadedFileName)
                    Catch ex As Exception
                        ' Passes any per-file error to the outer handler, which ends the whole
                        ' import.
                        Throw ex
                    End Try
                Next

            End If

        Catch ex As Exception
            MessageBox.Show("Error in importing quotes: " & ex.Message, "Error")
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Follows the same copy, parse, upsert and delete cycle as ImportQuotes, for the device's
    ''' quote-detail folder. It runs only after every quote file has been imported.
    ''' </summary>
    Private Function ImportQuoteDetails() As Boolean
        Try

            Dim strTempPath As String = Path.GetTempPath()
            Dim p_flFile As FileList = x_rapi.EnumFiles(g_strExportQuoteDetailsDir & "\*.csv")

            If p_flFile.Count > 0 Then
                For i As Integer = 0 To p_flFile.Count - 1
                    Try

                        Dim fileInfo As FileInformation = p_flFile(i)
                        Dim p_strDownloadedFileName As String = strTempPath & "\" & fileInfo.FileName
                        Dim p_strExportedFileName As String = g_strExportQuoteDetailsDir & "\" & fileInfo.FileName


                        x_rapi.CopyFileFromDevice(p_strDownloadedFileName, p_strExportedFileName, True)

                        Dim p_dtData As DataTable = clsMethods.ReadCSVFileToDataTable(p_strDownloadedFileName, ",", True)

                        For Each p_drRow As DataRow In p_dtData.Rows
                            Dim p_uid_RecordID As Guid = New Guid(p_drRow("RecordID").ToString)
                            Dim p_uid_QuoteRecordID As Guid = New Guid(p_drRow("QuoteRecordID").ToString)
                            Dim p_str_ServiceCode As String = p_drRow("ServiceCode") & ""
                            Dim p_int_ProductID As Integer = p_drRow("ProductID")
                            Dim p_str_ItemCode As String = p_drRow("ItemCode") & ""
                            Dim p_str_Description As String = p_drRow("Description") & ""
                            ' The quantity is staged as an Integer here, while
                            ' SyncQuotesToVeltaRio reads it back as a Decimal.
                            Dim p_int_Quantity As Integer = p_drRow("Quantity")
                            Dim p_dat_DateEntered As DateTime = clsMethods.ConvertStringToDate(p_drRow("DateEntered").ToString)

                            ' Same upsert by RecordID as for quotes. New lines get TransLID -1 so
                            ' SyncQuotesToVeltaRio inserts a saved invoice line for them.
                            If clsDbEXI_QuoteDetails.CheckExistingByRecID(p_uid_RecordID) Then
                                '' Update
                                Dim p_listSqlParameters As New List(Of SqlClient.SqlParameter)
                                ' Detail rows carry no sync flag, and ItemCode is written only on
                                ' insert. A changed line reaches the invoice only when its parent
                                ' quote has Synced = False.
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@QuoteRecordID", p_uid_QuoteRecordID))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@ServiceCode", p_str_ServiceCode))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@ProductID", p_int_ProductID))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@Description", p_str_Description))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@Quantity", p_int_Quantity))
                                p_listSqlParameters.Add(New SqlClient.SqlParameter("@DateEntered", p_dat_DateEntered))
                                clsDbEXI_QuoteDetails.Update(p_uid_RecordID, p_listSqlParameters.ToArray)
                            Else
                                '' Insert
                                clsDbEXI_QuoteDetails.Insert(p_uid_RecordID _
                                                       , p_uid_QuoteRecordID _
                                                       , p_str_ServiceCode _
                                                       , p_int_ProductID _
                                                       , p_str_ItemCode _
                                                       , p_str_Description _
                                                       , p_int_Quantity _
                                                       , p_dat_DateEntered _
                                                       , -1 _
                                                       )
                            End If
                        Next

                        ' As with quotes, the device file is removed only after all of its rows
                        ' have been saved.
                        x_rapi.DeleteDeviceFile(p_strExportedFileName)

                        clsMethods.DeleteFile(p_strDownloadedFileName)
                    Catch ex As Exception
                        Throw ex
                    End Try
                Next

            End If

        Catch ex As Exception
            MessageBox.Show("Error in importing quote's details: " & ex.Message, "Error")
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Creates a frmMain only to read its designer name. If a form with that name is already open,
    ''' it is maximised and the new instance is dropped without being shown. Otherwise the new
    ''' instance is shown.
    ''' </summary>
    Private Sub ShowFormMain()
        Dim frmMain As New frmMain

        For Each p_frm As Form In Application.OpenForms
            If p_frm.Name = frmMain.Name Then
                p_frm.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next

        frmMain.Show()
        frmMain.BringToFront()
    End Sub

    ''' <summary>
    ''' Runs startup in a fixed order: end other copies, load settings, then loop on the database
    ''' connection. When the connection works, it upgrades the schema, hooks ActiveSync, sets up the
    ''' tray icon and blocks in Application.Run until Exit. When the connection fails, the
    ''' connection dialog returning Yes retries the loop, and any other result ends the program.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        Try

            KillProcess()

            ConfigurationSettings()

            Do While True
                If clsMethods.ConnectToDatabase(g_strConnectionString) Then

                    CheckDatabaseVersion()

                    ' This assignment hooks the Active and Disconnect events. It must happen
                    ' before Application.Run so device connections are handled by that message
                    ' loop.
                    x_Activesync = x_rapi.ActiveSync

                    ' The icon path is relative to the working directory; a missing file throws,
                    ' and Main's handler shows the error and ends.
                    m_NotifyIcon.Icon = New Icon("Images\Cyrofen.ico")
                    m_NotifyIcon.Text = Application.ProductName & " - Waiting for Connection"
                    m_NotifyIcon.Visible = True

                    Dim menu As New ContextMenuStrip
                    ' The Utility item and the balloon click both open the main window; Exit hides
                    ' the icon and stops the message loop.
                    m_utilityMenu = menu.Items.Add("&Utility")
                    m_exitMenu = menu.Items.Add("&Exit")


                    m_NotifyIcon.BalloonTipTitle = Application.ProductName & " " & Application.ProductVersion
                    m_NotifyIcon.BalloonTipText = "Please connect mobile device via USB to download database"
                    m_NotifyIcon.BalloonTipIcon = ToolTipIcon.Info
                    m_NotifyIcon.ContextMenuStrip = menu
                    m_NotifyIcon.Visible = True
                    ' The timeout argument is in milliseconds; Windows applies its own minimum
                    ' display time to balloon tips.
                    m_NotifyIcon.ShowBalloonTip(10)

                    ' Runs a message loop with no main form. It returns only after
                    ' Application.Exit, and then Exit Do ends Main.
                    Application.Run()
                Else
                    Dim p_frmDatabaseConnection = New frmDatabaseConnection

                    Select Case p_frmDatabaseConnection.ShowDialog()
                        Case DialogResult.Yes
                            Continue Do
                    End Select
                End If

                Exit Do
            Loop

        Catch ex As Exception
            ' Catches every startup failure, including the wrapped schema-upgrade error, shows it
            ' and lets Main return, which ends the process.
            MessageBox.Show("mdlStartUp Main: " & ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fires when ActiveSync reports a device connection. It opens the RAPI session that the import
    ''' functions need, then runs a non-silent sync, so the wait window is shown.
    ''' </summary>
    Private Sub m_activesync_Active() Handles x_Activesync.Active
        x_rapi.Connect()

        Application.DoEvents()
        m_blnIsDeviceConnected = False

        SyncData(False)

        m_blnIsDeviceConnected = True
    End Sub

    ''' <summary>
    ''' Closes the RAPI session and records that a device was disconnected after a sync. The
    ''' ProgramStart status is left as it is. Any error is shown in a message box.
    ''' </summary>
    Private Sub x_Activesync_Disconnect() Handles x_Activesync.Disconnect
        Try
            m_blnIsDeviceConnected = False
            x_rapi.Disconnect()
            Application.DoEvents()

            Select Case g_DeviceSynchronised
                Case DeviceConnStatus.ProgramStart
                    'Do nothing
                Case Else
                    g_DeviceSynchronised = DeviceConnStatus.JustDisconnected
            End Select

        Catch ex As Exception
            MessageBox.Show("x_Activesync_Disconnect :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the startup balloon opens or maximises the main window.
    ''' </summary>
    Private Sub m_NotifyIcon_BalloonTipClicked(sender As Object, e As EventArgs) Handles m_NotifyIcon.BalloonTipClicked
        ShowFormMain()
    End Sub

    Private Sub m_utilityMenu_Click(sender As Object, e As EventArgs) Handles m_utilityMenu.Click
        ShowFormMain()
    End Sub

    ''' <summary>
    ''' The icon is hidden before exiting so it does not stay in the tray. Application.Exit ends the
    ''' Application.Run call in Main.
    ''' </summary>
    Private Sub exitMenu_Click(sender As Object, e As EventArgs) Handles m_exitMenu.Click
        m_NotifyIcon.Visible = False
        Application.Exit()
    End Sub

End Module
