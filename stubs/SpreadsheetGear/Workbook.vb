' Stand-in for SpreadsheetGear: the in-memory workbook, worksheets and ranges behind the interfaces.
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace SpreadsheetGear

    Friend Class Workbook
        Implements IWorkbook, IWorksheets, ISheets

        Friend ReadOnly List As New List(Of Worksheet)
        Friend Culture As CultureInfo = CultureInfo.CurrentCulture
        Private m_Active As Worksheet

        ''' <summary>Raised on every change, so a WorkbookView can show it.</summary>
        Friend Event Changed()

        Friend Sub RaiseChanged()
            RaiseEvent Changed()
        End Sub

        Friend Property Active As Worksheet
            Get
                Return m_Active
            End Get
            Set(ByVal value As Worksheet)
                m_Active = value
                RaiseChanged()
            End Set
        End Property

        Public ReadOnly Property Worksheets As IWorksheets Implements IWorkbook.Worksheets
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Sheets As ISheets Implements IWorkbook.Sheets
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As ISheet Implements IWorkbook.ActiveSheet
            Get
                Return m_Active
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements ISheets.Count
            Get
                Return List.Count
            End Get
        End Property

        Public ReadOnly Property SheetAt(ByVal index As Integer) As ISheet Implements ISheets.Item
            Get
                Return List(index)
            End Get
        End Property

        ''' <summary>Finds a worksheet by name, ignoring case as Excel does; a missing name throws.</summary>
        Public ReadOnly Property SheetNamed(ByVal name As String) As IWorksheet Implements IWorksheets.Item
            Get
                For Each sheet As Worksheet In List
                    If String.Compare(sheet.Name, name, True) = 0 Then Return sheet
                Next
                Throw New ArgumentException("No worksheet named '" & name & "'.")
            End Get
        End Property

        ''' <summary>Adds "SheetN" after the last sheet and makes it active.</summary>
        Public Function Add() As IWorksheet Implements IWorksheets.Add
            Dim number As Integer = List.Count + 1
            While List.Exists(Function(s) String.Compare(s.Name, "Sheet" & number, True) = 0)
                number += 1
            End While
            Dim sheet As New Worksheet(Me, "Sheet" & number)
            List.Add(sheet)
            Active = sheet
            Return sheet
        End Function

        ''' <summary>CSV writes the active sheet; Excel8 (.xls) and OpenXMLWorkbook (.xlsx) are written by NPOI.</summary>
        Public Sub SaveAs(ByVal fileName As String, ByVal fileFormat As FileFormat) Implements IWorkbook.SaveAs
            If fileFormat = SpreadsheetGear.FileFormat.CSV Then
                File.WriteAllText(fileName, m_Active.ToCsv())
                Exit Sub
            End If
            Dim target As NPOI.SS.UserModel.IWorkbook
            If fileFormat = SpreadsheetGear.FileFormat.Excel8 Then
                target = New NPOI.HSSF.UserModel.HSSFWorkbook()
            Else
                target = New NPOI.XSSF.UserModel.XSSFWorkbook()
            End If
            For Each sheet As Worksheet In List
                Dim page As NPOI.SS.UserModel.ISheet = target.CreateSheet(sheet.Name)
                ' Only cell values reach the file. Fill colours and column widths set through
                ' Range are not written, unlike SpreadsheetGear, which saves cell formatting with
                ' the workbook.
                For Each entry As KeyValuePair(Of Point, Object) In sheet.Values
                    Dim row As NPOI.SS.UserModel.IRow = page.GetRow(entry.Key.Y)
                    If row Is Nothing Then row = page.CreateRow(entry.Key.Y)
                    Dim cell As NPOI.SS.UserModel.ICell = row.CreateCell(entry.Key.X)
                    If TypeOf entry.Value Is Boolean Then
                        cell.SetCellValue(CBool(entry.Value))
                    ElseIf TypeOf entry.Value Is String Then
                        cell.SetCellValue(CStr(entry.Value))
                    ElseIf IsNumeric(entry.Value) Then
                        cell.SetCellValue(CDbl(entry.Value))
                    Else
                        cell.SetCellValue(CStr(entry.Value))
                    End If
                Next
            Next
            target.SetActiveSheet(List.IndexOf(m_Active))
            Using stream As New FileStream(fileName, FileMode.Create)
                target.Write(stream)
            End Using
        End Sub

    End Class

    Friend Class Worksheet
        Implements IWorksheet

        Friend ReadOnly Book As Workbook
        Private m_Name As String
        ''' <summary>Cell values and colours keyed by Point(column, row), zero-based.</summary>
        Friend ReadOnly Values As New Dictionary(Of Point, Object)
        Friend ReadOnly Colors As New Dictionary(Of Point, Color)
        Friend ReadOnly ColumnWidths As New Dictionary(Of Integer, Double)
        Friend MaxRow As Integer = -1
        Friend MaxColumn As Integer = -1

        Friend Sub New(ByVal book As Workbook, ByVal name As String)
            Me.Book = book
            m_Name = name
        End Sub

        Public Property Name As String Implements ISheet.Name
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
                Book.RaiseChanged()
            End Set
        End Property

        Public Sub Delete() Implements ISheet.Delete
            Dim index As Integer = Book.List.IndexOf(Me)
            Book.List.Remove(Me)
            If Book.Active Is Me Then Book.Active = Book.List(Math.Max(0, index - 1)) Else Book.RaiseChanged()
        End Sub

        Public ReadOnly Property Cells As IRange Implements IWorksheet.Cells
            Get
                Return New Range(Me, 0, 0, 1048575, 16383)
            End Get
        End Property

        Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            If value Is Nothing Then
                Values.Remove(New Point(column, row))
            Else
                Values(New Point(column, row)) = value
                MaxRow = Math.Max(MaxRow, row)
                MaxColumn = Math.Max(MaxColumn, column)
            End If
        End Sub

        Friend Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Dim value As Object = Nothing
            Values.TryGetValue(New Point(column, row), value)
            Return value
        End Function

        ''' <summary>The displayed text of a cell, as Excel's General format shows it.</summary>
        Friend Function GetText(ByVal row As Integer, ByVal column As Integer) As String
            Dim value As Object = GetValue(row, column)
            If value Is Nothing Then Return ""
            If TypeOf value Is Boolean Then Return If(CBool(value), "TRUE", "FALSE")
            If TypeOf value Is String Then Return CStr(value)
            If TypeOf value Is Date Then Return CDate(value).ToString("d", Book.Culture)
            ' Numbers get no number format and keep every digit Convert.ToString gives.
            ' SpreadsheetGear's General format rounds long fractions to fit, so such cells can
            ' show more digits here.
            Return Convert.ToString(value, Book.Culture)
        End Function

        Friend Function ToCsv() As String
            Dim text As New StringBuilder
            For row As Integer = 0 To MaxRow
                Dim fields As New List(Of String)
                For column As Integer = 0 To MaxColumn
                    Dim field As String = GetText(row, column)
                    If field.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then field = """" & field.Replace("""", """""") & """"
                    fields.Add(field)
                Next
                text.Append(String.Join(",", fields)).Append(vbCrLf)
            Next
            Return text.ToString()
        End Function

        Friend Shared Function SplitCsv(ByVal line As String) As List(Of String)
            Dim fields As New List(Of String)
            Dim field As New StringBuilder
            Dim quoted As Boolean = False
            For i As Integer = 0 To line.Length - 1
                Dim c As Char = line(i)
                If quoted Then
                    If c = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        field.Append(c)
                        i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    Else
                        field.Append(c)
                    End If
                ElseIf c = """"c Then
                    quoted = True
                ElseIf c = ","c Then
                    fields.Add(field.ToString())
                    field.Clear()
                Else
                    field.Append(c)
                End If
            Next
            fields.Add(field.ToString())
            Return fields
        End Function

    End Class

    Friend Class Range
        Implements IRange, IInterior

        Private ReadOnly Sheet As Worksheet
        Friend ReadOnly Row1, Column1, Row2, Column2 As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
            Me.Sheet = sheet
            Me.Row1 = row1
            Me.Column1 = column1
            Me.Row2 = row2
            Me.Column2 = column2
        End Sub

        ''' <summary>"A1", "$B$2" or "A1:C3", relative to this range's top-left cell.</summary>
        Public ReadOnly Property ByAddress(ByVal address As String) As IRange Implements IRange.Item
            Get
                Dim parts() As String = address.Replace("$", "").ToUpper().Split(":"c)
                Dim first As Point = ParseCell(parts(0))
                Dim last As Point = ParseCell(parts(parts.Length - 1))
                Return New Range(Sheet, Row1 + first.Y, Column1 + first.X, Row1 + last.Y, Column1 + last.X)
            End Get
        End Property

        Public ReadOnly Property ByCell(ByVal row As Integer, ByVal column As Integer) As IRange Implements IRange.Item
            Get
                Return New Range(Sheet, Row1 + row, Column1 + column, Row1 + row, Column1 + column)
            End Get
        End Property

        Public ReadOnly Property ByBlock(ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As IRange Implements IRange.Item
            Get
                Return New Range(Sheet, Me.Row1 + row1, Me.Column1 + column1, Me.Row1 + row2, Me.Column1 + column2)
            End Get
        End Property

        Private Shared Function ParseCell(ByVal cell As String) As Point
            Dim column As Integer = 0
            Dim i As Integer = 0
            While i < cell.Length AndAlso Char.IsLetter(cell(i))
                column = column * 26 + (Asc(cell(i)) - 64)
                i += 1
            End While
            ' Only references with both column letters and a row number parse. Whole-column or
            ' whole-row forms such as "A:A" or "1:1" throw in this stub, though SpreadsheetGear
            ' accepts them.
            Return New Point(column - 1, CInt(cell.Substring(i)) - 1)
        End Function

        Public ReadOnly Property Text As String Implements IRange.Text
            Get
                Return Sheet.GetText(Row1, Column1)
            End Get
        End Property

        Public Property Value As Object Implements IRange.Value
            Get
                Return Sheet.GetValue(Row1, Column1)
            End Get
            Set(ByVal value As Object)
                For row As Integer = Row1 To Row2
                    For column As Integer = Column1 To Column2
                        Sheet.SetValue(row, column, value)
                    Next
                Next
                Sheet.Book.RaiseChanged()
            End Set
        End Property

        Public ReadOnly Property Interior As IInterior Implements IRange.Interior
            Get
                Return Me
            End Get
        End Property

        Public Property Color As Color Implements IInterior.Color
            Get
                Dim value As Color = Color.Empty
                Sheet.Colors.TryGetValue(New Point(Column1, Row1), value)
                Return value
            End Get
            Set(ByVal value As Color)
                For row As Integer = Row1 To Row2
                    For column As Integer = Column1 To Column2
                        Sheet.Colors(New Point(column, row)) = value
                    Next
                Next
                Sheet.Book.RaiseChanged()
            End Set
        End Property

        Public Property ColumnWidth As Double Implements IRange.ColumnWidth
            Get
                Dim value As Double
                If Not Sheet.ColumnWidths.TryGetValue(Column1, value) Then value = 8.43
                Return value
            End Get
            Set(ByVal value As Double)
                For column As Integer = Column1 To Column2
                    Sheet.ColumnWidths(column) = value
                Next
                Sheet.Book.RaiseChanged()
            End Set
        End Property

    End Class

End Namespace
