' Helpers for a SpreadsheetGear WorkbookView that read and write cell text, switch the active
' worksheet by name, turn a column number into letters, and strip worksheets from the workbook.
' Each routine that touches the workbook brackets its work between the view's GetLock and
' ReleaseLock, and several release in a Finally so an exception still frees the lock. Cell reads
' and writes always act on whichever worksheet is currently active, so callers switch sheets
' first. RemoveAllWorksheets calls Fn_Set_Active_Worksheet while it already holds the lock, so
' that call takes the lock again inside it.
Option Strict On
Option Explicit On

Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms
Imports DevComponents.DotNetBar

Module SpreadGearFunctions

    Public Function GetValueFromCell(ByVal WorkBook As SpreadsheetGear.Windows.Forms.WorkbookView, _
                                        ByVal CellReference As String) As String
        Dim cell As SpreadsheetGear.IRange
        Dim CellValue As String

        WorkBook.GetLock()
        Try
            ' The reference is resolved only on the active worksheet, so the same address reads
            ' different data after a sheet switch.
            cell = WorkBook.ActiveWorksheet.Cells(CellReference)
            ' Text is the cell's formatted display string, not its raw value.
            CellValue = cell.Text
        Finally
            WorkBook.ReleaseLock()
        End Try
        GetValueFromCell = CellValue
    End Function

    Public Function GetValueFromCell_ByRef(ByVal WorkBook As SpreadsheetGear.Windows.Forms.WorkbookView, _
                                        ByVal Row As Integer, ByVal Col As Integer) As String
        Dim cell As SpreadsheetGear.IRange
        Dim CellValue As String

        WorkBook.GetLock()
        cell = WorkBook.ActiveWorksheet.Cells(Row, Col)
        CellValue = cell.Text
        WorkBook.ReleaseLock()
        GetValueFromCell_ByRef = CellValue
    End Function

    Public Sub Set_Active_Worksheet(ByVal WorkBook As SpreadsheetGear.Windows.Forms.WorkbookView, ByVal activeSheet As String)
        WorkBook.GetLock()
        Dim WBrk As SpreadsheetGear.IWorkbook = WorkBook.ActiveWorkbook
        Dim wsh As SpreadsheetGear.IWorksheets = WBrk.Worksheets
        Try
            ' An unknown sheet name throws here. The message box is shown and the active sheet
            ' stays as it was.
            WorkBook.ActiveWorksheet = wsh.Item(activeSheet)
        Catch
            MsgBox("Unrecognised File")
        End Try
        WorkBook.ReleaseLock()
    End Sub

    Public Function Fn_Set_Active_Worksheet(ByVal WorkBook As SpreadsheetGear.Windows.Forms.WorkbookView, ByVal activeSheet As String) As Boolean
        Fn_Set_Active_Worksheet = False
        Try
            WorkBook.GetLock()
            Dim WBrk As SpreadsheetGear.IWorkbook = WorkBook.ActiveWorkbook
            Dim wsh As SpreadsheetGear.IWorksheets = WBrk.Worksheets
            WorkBook.ActiveWorksheet = wsh.Item(activeSheet)
            ' Reached only if the lookup and assignment succeed. Any exception leaves the result
            ' False, with no message.
            Fn_Set_Active_Worksheet = True
        Catch
        Finally
            WorkBook.ReleaseLock()
        End Try
    End Function

    Public Sub SetCell_to_Value(ByVal WorkBook As SpreadsheetGear.Windows.Forms.WorkbookView, ByVal CellReference As String, ByVal CellValue As String)
        'used To place String In named cell - used by database as start point
        Dim CurrCell As SpreadsheetGear.IRange
        Dim cell As SpreadsheetGear.IRange

        WorkBook.GetLock()
        Try
            ' Set the value of the named range
            CurrCell = WorkBook.ActiveCell
            cell = WorkBook.ActiveWorksheet.Cells(CellReference)
            ' Writes the string into the cell on the active worksheet, overwriting whatever it
            ' held.
            cell.Value = CellValue
        Finally
            WorkBook.ReleaseLock()
        End Try
    End Sub

    Public Sub SetCell_to_Value_ByRef(ByVal WorkBook As SpreadsheetGear.Windows.Forms.WorkbookView, ByVal Row As Integer, ByVal Col As Integer, ByVal CellValue As String)
        'used To place String In cell by row and column
        Dim CurrCell As SpreadsheetGear.IRange
        Dim cell As SpreadsheetGear.IRange

        WorkBook.GetLock()
        Try
            ' Set the value of the cell
            CurrCell = WorkBook.ActiveCell
            cell = WorkBook.ActiveWorksheet.Cells(Row, Col)
            cell.Value = CellValue
        Finally
            WorkBook.ReleaseLock()
        End Try
    End Sub

    Public Function Get_ColAlpha_From_Int(ByVal ColumnNumber As Integer) As String
        Get_ColAlpha_From_Int = ""
        ' Shifting to zero-based makes 1 map to "A". For example, 26 becomes 25, which gives "Z".
        ColumnNumber = ColumnNumber - 1 'base zero
        If ColumnNumber < 26 Then
            Get_ColAlpha_From_Int = Chr(65 + ColumnNumber)
        ElseIf ColumnNumber Mod 26 <= 26 Then
            ' Two-letter case. For 28, ColumnNumber is 27, Floor(27/26)=1 gives "A" and 27 Mod
            ' 26=1 gives "B", so the result is "AB".
            Get_ColAlpha_From_Int = Chr(CInt(65 + Math.Floor(ColumnNumber / 26) - 1)) + Chr(65 + (ColumnNumber Mod 26))
        End If
    End Function

    Public Sub RemoveWorksheets(ByVal WorkBook As SpreadsheetGear.Windows.Forms.WorkbookView)
        WorkBook.GetLock()
        Dim WBrk As SpreadsheetGear.IWorkbook = WorkBook.ActiveWorkbook
        Dim wsh As SpreadsheetGear.IWorksheets = WBrk.Worksheets
        Dim NoWshts As Integer = WBrk.Sheets.Count
        If NoWshts > 1 Then
            ' Deletes from the last sheet downward so earlier positions stay valid. With three
            ' sheets, indices 2 and then 1 go, and the first sheet survives.
            For sht As Integer = 1 To NoWshts - 1
                WBrk.Sheets(NoWshts - sht).Delete()
            Next
        End If
        WorkBook.ReleaseLock()
    End Sub

    Public Sub RemoveAllWorksheets(ByVal WorkBook As SpreadsheetGear.Windows.Forms.WorkbookView)
        WorkBook.GetLock()
        Dim WBrk As SpreadsheetGear.IWorkbook = WorkBook.ActiveWorkbook
        Dim wsh As SpreadsheetGear.IWorksheets = WBrk.Worksheets
        Dim NoWshts As Integer = WBrk.Sheets.Count
        If NoWshts > 1 Then
            For sht As Integer = 1 To NoWshts - 1
                WBrk.Sheets(NoWshts - sht).Delete()
            Next
        End If
        ' The new sheet is added before any further deletion so the workbook never drops to zero
        ' sheets.
        Dim workshT As IWorksheet = WBrk.Worksheets.Add()
        workshT.Name = "ZALNOTIX3"
        ' Only when a sheet named Settings exists does it become active and get deleted. Otherwise
        ' the surviving first sheet and the new sheet both remain.
        If Fn_Set_Active_Worksheet(WorkBook, "Settings") Then
            workshT = CType(WBrk.ActiveSheet, IWorksheet)
            workshT.Delete()
        End If
        WorkBook.ReleaseLock()
    End Sub

End Module
