' Lets the user find quotes by PO number and an optional date range, show them in a grid grouped
' by PO, and export one PO group either to an Excel workbook or to a pipe-delimited text file.
' LoadFinalisedInvoices fills gridView, and its grouping is what both export paths depend on: they
' work on group-by rows and their child rows. The Excel path copies the selected group's rows into
' a second grid, gridViewExport, and exports that grid. The text path resolves a quote RecordID
' from the group and fetches a separate table for the file layout.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient

Public Class frmRivetInvoices

#Region "Variables Declaration"

    Private m_strExportToFolder As String = ""
    Private m_WatingStatus As frmWatingStatus
    Private m_blnExportToExcel As Boolean = False
#End Region

#Region "Functions & Subs"

    ''' <summary>
    ''' Called from both date pickers' ValueChanged handlers, so the To date can never stay before
    ''' the From date. Setting dtpToDate here fires its ValueChanged again, but the dates are then
    ''' equal, so the second call changes nothing and the calls stop.
    ''' </summary>
    Private Sub CheckDateRange()
        Dim dtmFromDate As Date = dtpFromDate.Value.Date
        Dim dtmToDate As Date = dtpToDate.Value.Date
        If dtmToDate < dtmFromDate Then
            dtpToDate.Value = dtpFromDate.Value
        End If
    End Sub
    Private Sub LoadFinalisedInvoices()
        Dim dtmFromDate As Date = dtpFromDate.Value.Date
        Dim dtmToDate As Date = dtpToDate.Value.Date
        ' Pushes the To date to 23:59:59 so quotes entered at any time on the last day fall inside
        ' the range; a To date at midnight would otherwise leave out that whole day.
        dtmToDate = dtmToDate.AddHours(23)
        dtmToDate = dtmToDate.AddMinutes(59)
        dtmToDate = dtmToDate.AddSeconds(59)
        Dim strPONumber As String = txtPONumber.Text.Trim
        Dim dt As DataTable
        ' When the date filter box is unchecked, Nothing is passed in place of both dates instead
        ' of the picker values.
        If chkFromDate.Checked Then
            dt = clsDbEXI_Quotes.GetQuotes(strPONumber, dtmFromDate, dtmToDate)
        Else
            dt = clsDbEXI_Quotes.GetQuotes(strPONumber, Nothing, Nothing)
        End If

        gridView.DataSource = dt
        ' Sorts descending on the PO column and groups by it, so the grid's top level holds one
        ' group-by row per PO and the data rows sit under it.
        gridView.DisplayLayout.Bands(0).SortedColumns.Add("F2020 PO#", True, True)
        gridView.DisplayLayout.Bands(0).Columns("RecordID").Hidden = True
    End Sub

    ''' <summary>
    ''' Builds a table with gridView's schema but only the data rows under the selected group-by
    ''' rows. Clone copies columns without rows, and selected rows that are not group-by rows add
    ''' nothing.
    ''' </summary>
    Private Function CreateDataTableFromSelectedRows() As DataTable
        Dim dtNew As DataTable
        Dim dt As DataTable = CType(gridView.DataSource, DataTable)
        dtNew = dt.Clone
        Dim rowEnum As RowEnumerator = gridView.Selected.Rows.GetEnumerator()
        While rowEnum.MoveNext()
            Dim row As UltraGridRow = rowEnum.Current
            If row.IsGroupByRow Then
                Dim rowEn As RowEnumerator = row.ChildBands(0).Rows.GetEnumerator()
                While rowEn.MoveNext
                    Dim r As UltraGridRow = rowEn.Current
                    ' Each grid row is bound to a DataRowView, so its underlying DataRow is taken
                    ' from ListObject and copied into the new table with ImportRow.
                    Dim oView As DataRowView = CType(r.ListObject, DataRowView)
                    Dim oRow As DataRow = oView.Row
                    dtNew.ImportRow(oRow)
                End While
            End If
        End While
        Return dtNew
    End Function
    ''' <summary>
    ''' After any failure, the exporter component is replaced with a new instance before returning,
    ''' whichever message is shown.
    ''' </summary>
    Private Sub ExportToExcel(ByVal dg As UltraGrid, ByVal strFileName As String)
        Try
            UltraGridExcelExporter1.Export(dg, strFileName, Infragistics.Documents.Excel.WorkbookFormat.Excel2007MacroEnabled)
            MessageBox.Show("Exported Successfully!", "Information")
        Catch ex As System.IO.IOException
            ' A locked target file is recognised only by this text in the exception message; any
            ' other IOException shows the full exception instead.
            If ex.Message.Contains("it is being used by another process.") Then
                MessageBox.Show("Unable to replace file. Please close Excel file then try again.", "Information")
                UltraGridExcelExporter1 = New UltraGridExcelExporter
            Else
                MsgBox(ex.ToString)
                UltraGridExcelExporter1 = New UltraGridExcelExporter
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)

            UltraGridExcelExporter1 = New UltraGridExcelExporter
        End Try

    End Sub

    ''' <summary>
    ''' Writes one HDR line built from the first row's fields, followed by one DTL line for each
    ''' row. For two rows the file holds HDR|WorkOrderNo|AssetNo|SHOP|date|InvoiceNo|PONumber, then
    ''' two lines of the form DTL|ItemCode|Description|Qty|EA|UnitCost|Freight||ServiceCode. With no
    ''' rows, only "HDR" is written.
    ''' </summary>
    Private Sub ExportToTextFile(ByVal dt As DataTable, ByVal strFileName As String)
        Try
            Dim delimiter As String = "|"
            Dim header As String = "HDR"
            Dim detail As String = ""
            Dim record As String

            For i = 0 To dt.Rows.Count - 1

                ' Get field values for the current row
                Dim row = dt.Rows(i)
                ' CStr on a DBNull value throws, which ends the export in the Catch block with
                ' nothing written. ItemCode and ItemDescription use ToString instead, so a null
                ' there becomes an empty field.
                Dim strWorkOrderNo As String = CStr(row.Item("WorkOrderNo"))
                Dim strAssetNo As String = CStr(row.Item("AssetNo"))
                Dim strLocationCode As String = "SHOP"
                Dim dtmDateEntered As Date = CDate(row.Item("DateEntered"))
                Dim strInvoiceNo As String = CStr(row.Item("InvoiceNo"))
                Dim strPONumber As String = CStr(row.Item("PONumber"))
                Dim strItemCode As String = row.Item("ItemCode").ToString.Trim
                Dim strItemDescription As String = row.Item("ItemDescription").ToString.Trim
                Dim strQuantity As String = CStr(row.Item("Qty"))
                Dim strUOM As String = "EA"
                Dim curUnitPrice As Decimal = CDec(row.Item("UnitCost"))
                ' Example: a unit cost of 25.00 gives a freight charge of 2.50, rounded to two
                ' decimal places.
                Dim curFreightCharges As Decimal = CDec(Math.Round(Convert.ToDouble(curUnitPrice) * 0.1, 2))  '10% of Unit cost as Freight Charges not found
                Dim strTax As String = ""
                Dim strService As String = CStr(row.Item("ServiceCode"))

                ' Each detail line starts with a line break, so the header stays on the first line
                ' and every DTL line follows on its own line.
                detail = detail & vbNewLine & "DTL"
                ' Header fields come only from the first row; the same fields in later rows are
                ' ignored.
                If i = 0 Then
                    header = header & delimiter & strWorkOrderNo
                    header = header & delimiter & strAssetNo
                    header = header & delimiter & strLocationCode
                    header = header & delimiter & dtmDateEntered.ToString("dd/MM/yyyy")
                    header = header & delimiter & strInvoiceNo
                    header = header & delimiter & strPONumber
                End If
                detail = detail & delimiter & strItemCode
                detail = detail & delimiter & strItemDescription
                detail = detail & delimiter & strQuantity
                detail = detail & delimiter & strUOM
                detail = detail & delimiter & curUnitPrice.ToString
                detail = detail & delimiter & curFreightCharges.ToString
                detail = detail & delimiter & strTax
                detail = detail & delimiter & strService

            Next

            record = header & detail
            clsMethods.WriteToFile(record, strFileName, False)

            MessageBox.Show("Exported Successfully!", "Information")

        Catch ex As Exception
            MsgBox(ex.ToString)
            UltraGridExcelExporter1 = New UltraGridExcelExporter
        End Try
    End Sub

#End Region

#Region "Form Control Events"

    'Filter Button
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        LoadFinalisedInvoices()
    End Sub

    'Export Invoices Buttons
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        ' The item key text decides which export runs, so it must match the keys set on the
        ' explorer bar items exactly.
        Dim itemKey As String = e.Item.Key
        Select Case itemKey
            Case "Export Invoices To Excel"
                Try
                    Me.Cursor = Cursors.WaitCursor

                    ' Both export paths first require an active row in gridView; otherwise only
                    ' the prompt is shown.
                    If gridView.ActiveRow IsNot Nothing Then
                        ' Only a single selected group-by row passes this check, so the Excel
                        ' export always gets that group's invoices.
                        If gridView.Selected.Rows.Count <> 1 OrElse Not gridView.Selected.Rows(0).IsGroupByRow Then
                            MessageBox.Show("Please choose a record!", "Information")
                        Else
                            ' gridViewExport is used only as the source for the Excel exporter, so
                            ' the workbook holds exactly the rows copied from the selected group.
                            Dim dt As DataTable = CreateDataTableFromSelectedRows()

                            gridViewExport.DataSource = dt
                            If dt.Rows.Count > 0 Then
                                gridViewExport.DisplayLayout.Bands(0).Columns("RecordID").Hidden = True
                            End If
                            SaveFileDialog1.Filter = "Excel Workbook (*.xlsx)|*.xlsx"
                            SaveFileDialog1.FilterIndex = 1
                            SaveFileDialog1.RestoreDirectory = True

                            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                                Dim strFileName As String = SaveFileDialog1.FileName
                                ExportToExcel(gridViewExport, strFileName)
                            End If

                        End If
                    Else
                        MessageBox.Show("Please choose a record!", "Information")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            Case "Export Invoices To Text File"
                Try
                    Me.Cursor = Cursors.WaitCursor
                    m_blnExportToExcel = False
                    If gridView.ActiveRow IsNot Nothing Then
                        ' Unlike the Excel path, this path accepts zero or one selected row and
                        ' works from the active row instead of the selection.
                        If gridView.Selected.Rows.Count > 1 Then
                            MessageBox.Show("Please choose a record!", "Information")
                        Else
                            ' Either way, the quote is taken from the first data row of the active
                            ' row's PO group. For a data row, its parent must be a group-by row,
                            ' which holds while LoadFinalisedInvoices has grouped the grid by PO.
                            ' Example: clicking the second of three invoices under a PO uses the
                            ' RecordID of the first.
                            Dim guidQuoteRecordID As Guid = Guid.Empty
                            If gridView.ActiveRow.IsGroupByRow Then
                                guidQuoteRecordID = CType(CType(gridView.ActiveRow, UltraGridGroupByRow).ChildBands(0).Rows(0).Cells("RecordID").Value, Guid)
                            Else
                                guidQuoteRecordID = CType(CType(gridView.ActiveRow.ParentRow, UltraGridGroupByRow).ChildBands(0).Rows(0).Cells("RecordID").Value, Guid)
                            End If
                            ' The file is built from this freshly fetched table, not from the
                            ' grid's rows, so its columns must include those read by
                            ' ExportToTextFile.
                            Dim dt As DataTable = clsDbEXI_Quotes.GetQuotesForTxtExport(guidQuoteRecordID)
                            SaveFileDialog1.Filter = "Text File (*.txt)|*.txt"
                            SaveFileDialog1.FilterIndex = 1
                            SaveFileDialog1.RestoreDirectory = True
                            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                                Dim strFileName As String = SaveFileDialog1.FileName
                                ExportToTextFile(dt, strFileName)
                            End If
                        End If
                    Else
                        MessageBox.Show("Please choose a record!", "Information")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
        End Select
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Selects every row in gridView, group-by rows included; Rows.All returns the rows, which
        ' are cast to an UltraGridRow array for AddRange.
        gridView.Selected.Rows.AddRange(CType(gridView.Rows.All, UltraGridRow()))
    End Sub


    Private Sub btnExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpandAll.Click
        ' Passing True applies the expand to nested rows as well, not just the top-level PO
        ' groups.
        gridView.Rows.ExpandAll(True)
    End Sub

    Private Sub btnMinimizeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimizeAll.Click
        gridView.Rows.CollapseAll(True)
    End Sub

    Private Sub dtpFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFromDate.ValueChanged
        CheckDateRange()
    End Sub

    Private Sub dtpToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpToDate.ValueChanged
        CheckDateRange()
    End Sub

#End Region

    Private Sub frmRivetInvoices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both pickers start on the current date, so the first filtered search covers only today.
        dtpFromDate.Value = DateTime.Now
        dtpToDate.Value = DateTime.Now
    End Sub


    Private Sub chkFromDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFromDate.CheckedChanged
        ' Both pickers follow the checkbox, since LoadFinalisedInvoices ignores their values while
        ' it is unchecked.
        dtpFromDate.Enabled = chkFromDate.Checked
        dtpToDate.Enabled = chkFromDate.Checked
    End Sub
End Class
