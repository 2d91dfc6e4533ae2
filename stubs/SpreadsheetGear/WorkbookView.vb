' Stand-in for SpreadsheetGear.Windows.Forms.WorkbookView: a control showing the active sheet of its workbook in a DataGridView.
Imports System.Threading

Namespace SpreadsheetGear.Windows.Forms

    Public Class WorkbookView
        Inherits Control

        Private WithEvents Grid As New DataGridView
        Private WithEvents Book As Workbook
        Private ReadOnly LockObject As New Object
        Private SelectedRow As Integer
        Private SelectedColumn As Integer

        ''' <summary>Starts with a workbook holding one empty sheet, as the real control does.</summary>
        Public Sub New()
            Grid.Dock = DockStyle.Fill
            Grid.VirtualMode = True
            ' The grid is read-only, so users cannot type into cells as they can in
            ' SpreadsheetGear's WorkbookView.
            Grid.ReadOnly = True
            Grid.AllowUserToAddRows = False
            Grid.AllowUserToDeleteRows = False
            Grid.AllowUserToResizeRows = False
            Grid.RowHeadersWidth = 50
            Grid.BackgroundColor = SystemColors.Window
            Controls.Add(Grid)
            Book = New Workbook
            Book.Add()
            ShowSheet()
        End Sub

        ''' <summary>Re-entrant on one thread: nested GetLock/ReleaseLock pairs are allowed.</summary>
        Public Sub GetLock()
            Monitor.Enter(LockObject)
        End Sub

        Public Sub ReleaseLock()
            Monitor.Exit(LockObject)
        End Sub

        Public Property ActiveWorkbook As IWorkbook
            Get
                Return Book
            End Get
            Set(ByVal value As IWorkbook)
                Book = CType(value, Workbook)
                ShowSheet()
            End Set
        End Property

        Public Property ActiveWorksheet As IWorksheet
            Get
                Return Book.Active
            End Get
            Set(ByVal value As IWorksheet)
                Book.Active = CType(value, Worksheet)
            End Set
        End Property

        Public ReadOnly Property ActiveCell As IRange
            Get
                Return Book.Active.Cells(SelectedRow, SelectedColumn)
            End Get
        End Property

        Public ReadOnly Property RangeSelection As IRange
            Get
                ' This gives only the active cell even when the user has selected a block of
                ' cells; in SpreadsheetGear it is the whole selected range.
                Return ActiveCell
            End Get
        End Property

        ''' <summary>The designer's saved view state; ignored.</summary>
        Public WriteOnly Property WorkbookSetState As String
            Set(ByVal value As String)
            End Set
        End Property

        Private Sub Book_Changed() Handles Book.Changed
            ShowSheet()
        End Sub

        ''' <summary>Sizes the grid to the active sheet (at least 26 columns by 50 rows) and repaints it.</summary>
        Private Sub ShowSheet()
            If InvokeRequired Then
                BeginInvoke(New MethodInvoker(AddressOf ShowSheet))
                Exit Sub
            End If
            Dim sheet As Worksheet = Book.Active
            Dim columns As Integer = Math.Max(26, sheet.MaxColumn + 2)
            While Grid.ColumnCount < columns
                Dim column As New DataGridViewTextBoxColumn
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                Grid.Columns.Add(column)
            End While
            While Grid.ColumnCount > columns
                Grid.Columns.RemoveAt(Grid.ColumnCount - 1)
            End While
            For index As Integer = 0 To columns - 1
                Dim letters As String = If(index >= 26, Chr(64 + index \ 26), "") & Chr(65 + index Mod 26)
                Grid.Columns(index).HeaderText = letters
                Grid.Columns(index).Width = CInt(CType(sheet.Cells(0, index), IRange).ColumnWidth * 7 + 5)
            Next
            Grid.RowCount = Math.Max(50, sheet.MaxRow + 2)
            Grid.Invalidate()
        End Sub

        Private Sub Grid_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles Grid.CellValueNeeded
            e.Value = Book.Active.GetText(e.RowIndex, e.ColumnIndex)
        End Sub

        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Grid.CellFormatting
            Dim color As Color
            If Book.Active.Colors.TryGetValue(New Point(e.ColumnIndex, e.RowIndex), color) Then e.CellStyle.BackColor = color
        End Sub

        ''' <summary>Numbers the row headers 1, 2, 3 ...</summary>
        Private Sub Grid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles Grid.CellPainting
            If e.ColumnIndex = -1 AndAlso e.RowIndex >= 0 Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                TextRenderer.DrawText(e.Graphics, CStr(e.RowIndex + 1), Grid.Font, e.CellBounds, SystemColors.ControlText)
                e.Handled = True
            End If
        End Sub

        Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Grid.CurrentCellChanged
            If Grid.CurrentCell IsNot Nothing Then
                SelectedRow = Grid.CurrentCell.RowIndex
                SelectedColumn = Grid.CurrentCell.ColumnIndex
            End If
        End Sub

    End Class

End Namespace
