' Stand-in for the Infragistics WinForms controls (UltraGridExcelExporter and
' Infragistics.Documents.Excel.WorkbookFormat), written for this project
' (Valtatia.VeltaRio.DownloadUtility) from what its forms call; not Infragistics code. The file
' itself is written by the Open XML SDK (NuGet DocumentFormat.OpenXml): one sheet with a header row
' of the grid's visible columns, then its rows (a group-by row as a caption line above its rows).
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Namespace Infragistics.Documents.Excel

    Public Enum WorkbookFormat
        Excel2007MacroEnabled
    End Enum

End Namespace

Namespace Infragistics.Win.UltraWinGrid.ExcelExport

    Public Class UltraGridExcelExporter
        Inherits Component

        Private Const StyleBold As UInteger = 1, StyleDate As UInteger = 2, StyleDateTime As UInteger = 3

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' Writes the grid to fileName. The workbook is made in memory and then written in one go,
        ''' so file errors (a file held open elsewhere, a missing folder) come out of this call as
        ''' they are, and leave no half-written file. The macro-enabled content type is used only
        ''' for a .xlsm name: an .xlsx file must carry the plain workbook type to open.
        ''' </summary>
        Public Sub Export(grid As UltraGrid, fileName As String, format As Infragistics.Documents.Excel.WorkbookFormat)
            Dim kind = If(format = Infragistics.Documents.Excel.WorkbookFormat.Excel2007MacroEnabled AndAlso
                          String.Equals(Path.GetExtension(fileName), ".xlsm", StringComparison.OrdinalIgnoreCase),
                          SpreadsheetDocumentType.MacroEnabledWorkbook, SpreadsheetDocumentType.Workbook)
            Dim cols = grid.VisibleColumns
            Using ms As New MemoryStream()
                Using doc = SpreadsheetDocument.Create(ms, kind)
                    Dim wbPart = doc.AddWorkbookPart()
                    wbPart.Workbook = New Workbook()
                    wbPart.AddNewPart(Of WorkbookStylesPart)().Stylesheet = MakeStylesheet()
                    Dim sheetPart = wbPart.AddNewPart(Of WorksheetPart)()
                    Dim data As New SheetData()
                    Dim header As New Row() With {.RowIndex = 1UI}
                    For i = 0 To cols.Count - 1
                        Dim c = MakeCell(Ref(i, 1UI), cols(i).Key)
                        c.StyleIndex = StyleBold
                        header.Append(c)
                    Next
                    data.Append(header)
                    Dim rowIndex = 1UI
                    AppendRows(data, grid.Rows.List, cols, rowIndex)
                    Dim widths As New Columns()
                    For i = 0 To cols.Count - 1
                        widths.Append(New Column() With {.Min = CUInt(i + 1), .Max = CUInt(i + 1), .CustomWidth = True,
                                                         .Width = System.Math.Min(60.0, System.Math.Max(8.0, cols(i).Width / 7.0 + 1))})
                    Next
                    sheetPart.Worksheet = If(cols.Count > 0, New Worksheet(widths, data), New Worksheet(data))
                    Dim sheets = wbPart.Workbook.AppendChild(New Sheets())
                    sheets.Append(New Sheet() With {.Id = wbPart.GetIdOfPart(sheetPart), .SheetId = 1UI, .Name = "Sheet1"})
                End Using
                ' Opened without truncating, so a file that another handle holds stays whole when
                ' the open fails (Mono truncates first with FileMode.Create).
                Using fs As New FileStream(fileName, FileMode.OpenOrCreate, FileAccess.Write, FileShare.None)
                    fs.SetLength(0)
                    ms.WriteTo(fs)
                End Using
            End Using
        End Sub

        Private Shared Sub AppendRows(data As SheetData, rows As List(Of UltraGridRow), cols As List(Of UltraGridColumn), ByRef rowIndex As UInteger)
            For Each r In rows
                rowIndex += 1UI
                Dim xr As New Row() With {.RowIndex = rowIndex}
                If r.IsGroupByRow Then
                    Dim c = MakeCell(Ref(0, rowIndex), DirectCast(r, UltraGridGroupByRow).Caption)
                    c.StyleIndex = StyleBold
                    xr.Append(c)
                    data.Append(xr)
                    AppendRows(data, r.ChildBands(0).Rows.List, cols, rowIndex)
                Else
                    Dim drv = DirectCast(r.ListObject, DataRowView)
                    For i = 0 To cols.Count - 1
                        Dim c = MakeCell(Ref(i, rowIndex), drv(cols(i).Key))
                        If c IsNot Nothing Then xr.Append(c)
                    Next
                    data.Append(xr)
                End If
            Next
        End Sub

        Private Shared Function Ref(col As Integer, row As UInteger) As String
            Dim letters = ""
            Dim n = col + 1
            While n > 0
                letters = ChrW(AscW("A"c) + (n - 1) Mod 26) & letters
                n = (n - 1) \ 26
            End While
            Return letters & row.ToString(CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Numbers and dates as values, booleans as TRUE/FALSE, anything else as text; no cell for a null.</summary>
        Private Shared Function MakeCell(reference As String, value As Object) As Cell
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
            Dim cell As New Cell() With {.CellReference = reference}
            Select Case Type.GetTypeCode(value.GetType())
                Case TypeCode.DateTime
                    Dim d = DirectCast(value, Date)
                    cell.CellValue = New CellValue(d.ToOADate().ToString("R", CultureInfo.InvariantCulture))
                    cell.StyleIndex = If(d.TimeOfDay = TimeSpan.Zero, StyleDate, StyleDateTime)
                    Return cell
                Case TypeCode.Boolean
                    cell.DataType = CellValues.Boolean
                    cell.CellValue = New CellValue(If(DirectCast(value, Boolean), "1", "0"))
                    Return cell
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Dim dbl = Convert.ToDouble(value, CultureInfo.InvariantCulture)
                    If Not Double.IsNaN(dbl) AndAlso Not Double.IsInfinity(dbl) Then
                        cell.CellValue = New CellValue(Convert.ToString(value, CultureInfo.InvariantCulture))
                        Return cell
                    End If
            End Select
            Dim text As New StringBuilder()
            For Each ch In Convert.ToString(value, CultureInfo.InvariantCulture)
                If ch >= " "c OrElse ch = ControlChars.Tab OrElse ch = ControlChars.Lf OrElse ch = ControlChars.Cr Then text.Append(ch)
            Next
            cell.DataType = CellValues.InlineString
            cell.InlineString = New InlineString(New Text(text.ToString()) With {.Space = SpaceProcessingModeValues.Preserve})
            Return cell
        End Function

        ''' <summary>Styles: 0 plain, 1 bold, 2 date (format 14), 3 date and time (format 22).</summary>
        Private Shared Function MakeStylesheet() As Stylesheet
            Return New Stylesheet(
                New Fonts(New Font(), New Font(New Bold())),
                New Fills(New Fill(New PatternFill() With {.PatternType = PatternValues.None}),
                          New Fill(New PatternFill() With {.PatternType = PatternValues.Gray125})),
                New Borders(New Border()),
                New CellStyleFormats(New CellFormat()),
                New CellFormats(New CellFormat(),
                                New CellFormat() With {.FontId = 1UI, .ApplyFont = True},
                                New CellFormat() With {.NumberFormatId = 14UI, .ApplyNumberFormat = True},
                                New CellFormat() With {.NumberFormatId = 22UI, .ApplyNumberFormat = True}),
                New CellStyles(New CellStyle() With {.Name = "Normal", .FormatId = 0UI, .BuiltinId = 0UI}))
        End Function
    End Class

End Namespace
