' Stand-in for SpreadsheetGear: the workbook interfaces, the FileFormat enum and the Factory the program calls.
Imports System.Globalization
Imports System.IO

Namespace SpreadsheetGear

    Public Enum FileFormat
        Excel8
        CSV
        OpenXMLWorkbook
    End Enum

    Public Interface IInterior
        Property Color As System.Drawing.Color
    End Interface

    ''' <summary>
    ''' A block of cells; the indexers are zero-based and relative to the block's top-left cell.
    ''' </summary>
    Public Interface IRange
        Default ReadOnly Property Item(ByVal address As String) As IRange
        Default ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As IRange
        Default ReadOnly Property Item(ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As IRange
        ReadOnly Property Text As String
        Property Value As Object
        ReadOnly Property Interior As IInterior
        Property ColumnWidth As Double
    End Interface

    Public Interface ISheet
        Property Name As String
        Sub Delete()
    End Interface

    Public Interface IWorksheet
        Inherits ISheet
        ReadOnly Property Cells As IRange
    End Interface

    Public Interface IWorksheets
        Default ReadOnly Property Item(ByVal name As String) As IWorksheet
        Function Add() As IWorksheet
    End Interface

    Public Interface ISheets
        ReadOnly Property Count As Integer
        Default ReadOnly Property Item(ByVal index As Integer) As ISheet
    End Interface

    Public Interface IWorkbook
        ReadOnly Property Worksheets As IWorksheets
        ReadOnly Property Sheets As ISheets
        ReadOnly Property ActiveSheet As ISheet
        Sub SaveAs(ByVal fileName As String, ByVal fileFormat As FileFormat)
    End Interface

    Public NotInheritable Class Factory

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Reads a workbook that IWorkbook.SaveAs wrote: .csv as comma text into one sheet, anything else
        ''' (.xls or .xlsx, told apart by content) through NPOI.
        ''' </summary>
        Public Shared Function GetWorkbook(ByVal fileName As String, ByVal culture As CultureInfo) As IWorkbook
            Dim book As New Workbook
            book.Culture = culture
            If Path.GetExtension(fileName).ToLower() = ".csv" Then
                Dim sheet As New Worksheet(book, Path.GetFileNameWithoutExtension(fileName))
                book.List.Add(sheet)
                Dim row As Integer = 0
                For Each line As String In File.ReadAllLines(fileName)
                    Dim fields As List(Of String) = Worksheet.SplitCsv(line)
                    For col As Integer = 0 To fields.Count - 1
                        ' Each non-empty field is stored as a string, so numbers read from a CSV
                        ' file stay text in this stub, whereas SpreadsheetGear converts such
                        ' fields to numbers.
                        If fields(col) <> "" Then sheet.SetValue(row, col, fields(col))
                    Next
                    row += 1
                Next
            Else
                Using stream As FileStream = File.OpenRead(fileName)
                    Dim source As NPOI.SS.UserModel.IWorkbook = NPOI.SS.UserModel.WorkbookFactory.Create(stream)
                    For index As Integer = 0 To source.NumberOfSheets - 1
                        Dim from As NPOI.SS.UserModel.ISheet = source.GetSheetAt(index)
                        Dim sheet As New Worksheet(book, from.SheetName)
                        book.List.Add(sheet)
                        Dim rows As IEnumerator = from.GetRowEnumerator()
                        While rows.MoveNext()
                            For Each cell As NPOI.SS.UserModel.ICell In CType(rows.Current, NPOI.SS.UserModel.IRow).Cells
                                Dim kind As NPOI.SS.UserModel.CellType = cell.CellType
                                ' Formula cells keep only their cached result and the formula
                                ' itself is dropped, unlike SpreadsheetGear, which loads the
                                ' formula. Error and blank cells, fill colours and column widths
                                ' are not read at all.
                                If kind = NPOI.SS.UserModel.CellType.Formula Then kind = cell.CachedFormulaResultType
                                Select Case kind
                                    Case NPOI.SS.UserModel.CellType.Numeric
                                        sheet.SetValue(cell.RowIndex, cell.ColumnIndex, cell.NumericCellValue)
                                    Case NPOI.SS.UserModel.CellType.Boolean
                                        sheet.SetValue(cell.RowIndex, cell.ColumnIndex, cell.BooleanCellValue)
                                    Case NPOI.SS.UserModel.CellType.String
                                        sheet.SetValue(cell.RowIndex, cell.ColumnIndex, cell.StringCellValue)
                                End Select
                            Next
                        End While
                    Next
                    book.Active = book.List(source.ActiveSheetIndex)
                End Using
            End If
            If book.Active Is Nothing Then book.Active = book.List(0)
            Return book
        End Function

    End Class

End Namespace
