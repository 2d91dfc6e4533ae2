' Stand-in for C1.Win.C1FlexGrid: a grid control hosting a DataGridView, with row 0 and column 0 fixed, that saves as comma text or Excel and prints to an image.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text

Namespace C1.Win.C1FlexGrid

    Public Enum FileFormatEnum
        TextComma
    End Enum

    <Flags()> _
    Public Enum FileFlags
        None = 0
        AsDisplayed = 4
    End Enum

    ''' <summary>The designer's saved styles; ignored.</summary>
    Public Class CellStyleCollection
        Public Sub New(ByVal styles As String)
        End Sub
    End Class

    ''' <summary>Rows of the grid, the fixed header row 0 included.</summary>
    Public Class RowCollection
        Private ReadOnly Grid As DataGridView

        Friend Sub New(ByVal grid As DataGridView)
            Me.Grid = grid
        End Sub

        Public Property Count As Integer
            Get
                Return Grid.RowCount
            End Get
            Set(ByVal value As Integer)
                Grid.RowCount = value
            End Set
        End Property

        Public Sub Add()
            Grid.RowCount += 1
        End Sub
    End Class

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents Grid As New DataGridView
        Private ReadOnly m_Rows As RowCollection
        Private PrintRow As Integer

        ''' <summary>Like the real control's defaults: 1 fixed row and 7 columns, column 0 fixed.</summary>
        Public Sub New()
            Grid.Dock = DockStyle.Fill
            Grid.ColumnHeadersVisible = False
            Grid.RowHeadersVisible = False
            Grid.AllowUserToAddRows = False
            Grid.AllowUserToDeleteRows = False
            Grid.ReadOnly = True
            Grid.BackgroundColor = SystemColors.Window
            Grid.ColumnCount = 7
            Grid.Columns(0).Width = 20
            Grid.Columns(0).Frozen = True
            Grid.RowCount = 1
            Controls.Add(Grid)
            m_Rows = New RowCollection(Grid)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property Rows As RowCollection
            Get
                Return m_Rows
            End Get
        End Property

        Public WriteOnly Property Styles As CellStyleCollection
            Set(ByVal value As CellStyleCollection)
            End Set
        End Property

        Public Function SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object) As Boolean
            Grid.Rows(row).Cells(col).Value = value
            Return True
        End Function

        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Grid.CellFormatting
            If e.RowIndex = 0 OrElse e.ColumnIndex = 0 Then e.CellStyle.BackColor = SystemColors.Control
        End Sub

        ''' <summary>The text of a cell as the grid shows it.</summary>
        Private Function CellText(ByVal row As Integer, ByVal col As Integer) As String
            Return Convert.ToString(Grid.Rows(row).Cells(col).Value)
        End Function

        Public Sub SaveGrid(ByVal fileName As String)
            SaveGrid(fileName, FileFormatEnum.TextComma, FileFlags.None)
        End Sub

        ''' <summary>Writes the scrollable cells (the fixed row and column are left out) as comma text.</summary>
        Public Sub SaveGrid(ByVal fileName As String, ByVal format As FileFormatEnum, ByVal flags As FileFlags)
            Dim text As New StringBuilder
            For row As Integer = 1 To Grid.RowCount - 1
                Dim fields As New List(Of String)
                For col As Integer = 1 To Grid.ColumnCount - 1
                    Dim field As String = CellText(row, col)
                    If field.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then field = """" & field.Replace("""", """""") & """"
                    fields.Add(field)
                Next
                text.Append(String.Join(",", fields)).Append(vbCrLf)
            Next
            File.WriteAllText(fileName, text.ToString())
        End Sub

        Public Sub SaveExcel(ByVal fileName As String)
            SaveExcel(fileName, "", FileFlags.None)
        End Sub

        ''' <summary>Writes the scrollable cells to an .xls workbook (.xlsx where the name ends so), numbers as numbers.</summary>
        Public Sub SaveExcel(ByVal fileName As String, ByVal sheetName As String, ByVal flags As FileFlags)
            Dim book As NPOI.SS.UserModel.IWorkbook
            If fileName.ToLower().EndsWith(".xlsx") Then
                book = New NPOI.XSSF.UserModel.XSSFWorkbook()
            Else
                book = New NPOI.HSSF.UserModel.HSSFWorkbook()
            End If
            Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet(If(sheetName = "", "Sheet1", sheetName))
            For row As Integer = 1 To Grid.RowCount - 1
                Dim target As NPOI.SS.UserModel.IRow = sheet.CreateRow(row - 1)
                For col As Integer = 1 To Grid.ColumnCount - 1
                    Dim value As Object = Grid.Rows(row).Cells(col).Value
                    If value Is Nothing Then Continue For
                    If TypeOf value Is String Then
                        target.CreateCell(col - 1).SetCellValue(CStr(value))
                    ElseIf IsNumeric(value) Then
                        target.CreateCell(col - 1).SetCellValue(CDbl(value))
                    Else
                        target.CreateCell(col - 1).SetCellValue(Convert.ToString(value))
                    End If
                Next
            Next
            Using stream As New FileStream(fileName, FileMode.Create)
                book.Write(stream)
            End Using
        End Sub

        ''' <summary>
        ''' There is no printer (and Mono's PrintDocument.Print throws without one), so the pages are drawn as
        ''' a printer would be handed them, on A4 bitmaps at 100 dots per inch, and saved in the temp folder:
        ''' page 1 as docName.png, later pages as docName_2.png ...
        ''' </summary>
        Public Function PrintGrid(ByVal docName As String) As Boolean
            Dim page As Integer = 0
            Dim more As Boolean = True
            PrintRow = 0
            While more
                page += 1
                Using image As New Bitmap(827, 1169), drawing As Graphics = Graphics.FromImage(image)
                    drawing.Clear(Color.White)
                    Dim e As New PrintPageEventArgs(drawing, New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), Nothing)
                    PrintGridPage(Me, e)
                    more = e.HasMorePages
                    image.Save(Path.Combine(Path.GetTempPath(), docName & If(page = 1, "", "_" & page) & ".png"), Imaging.ImageFormat.Png)
                End Using
            End While
            Return True
        End Function

        ''' <summary>Draws as many rows as fit in the margins, each cell boxed, the fixed row and column shaded.</summary>
        Private Sub PrintGridPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim bounds As Rectangle = e.MarginBounds
            Dim rowHeight As Integer = CInt(Font.GetHeight(e.Graphics)) + 6
            Dim colWidth As Integer = bounds.Width \ Grid.ColumnCount
            Dim y As Integer = bounds.Top
            While PrintRow < Grid.RowCount AndAlso y + rowHeight <= bounds.Bottom
                For col As Integer = 0 To Grid.ColumnCount - 1
                    Dim cell As New Rectangle(bounds.Left + col * colWidth, y, colWidth, rowHeight)
                    If PrintRow = 0 OrElse col = 0 Then e.Graphics.FillRectangle(Brushes.LightGray, cell)
                    e.Graphics.DrawRectangle(Pens.Black, cell)
                    e.Graphics.DrawString(CellText(PrintRow, col), Font, Brushes.Black, New RectangleF(cell.X + 2, cell.Y + 3, cell.Width - 4, cell.Height - 3))
                Next
                y += rowHeight
                PrintRow += 1
            End While
            e.HasMorePages = PrintRow < Grid.RowCount
        End Sub

    End Class

End Namespace
