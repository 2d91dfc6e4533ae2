Imports ZALNOTIX.My

''' <summary>
''' The numeric thickness screen, opened from the home page for model types 1 (Falcon, identity
''' "numeric") and 2 (Kestrel, identity "kestrel"): download the readings of a location from the
''' stand-in instrument, save the table and print it.
''' </summary>
Public Class NumericThicknessTests

    ''' <summary>The readings the stand-in holds by location (stubs/Instrument/data/thickness.txt).</summary>
    Private Shared ReadOnly Readings As New Dictionary(Of Integer, String()) From {
        {0, {"1,12.52,mm,5920,12/03/2024,10:31:05", "2,12.48,mm,5920,12/03/2024,10:31:22", "3,11.97,mm,5920,12/03/2024,10:31:40", "4,12.50,mm,5920,12/03/2024,10:32:02"}},
        {1, {"1,6.31,mm,5920,13/03/2024,14:02:10", "2,6.28,mm,5920,13/03/2024,14:02:31", "3,5.98,mm,5920,13/03/2024,14:02:55"}},
        {3, {"1,0.247,in,0.2330,15/03/2024,11:12:45", "2,0.251,in,0.2330,15/03/2024,11:13:02", "3,0.249,in,0.2330,15/03/2024,11:13:20"}}}

    ''' <summary>
    ''' From the program's start: connects to the stand-in with Identity, opens the thickness screen
    ''' with the home page's button, downloads Location and runs Check on the screen; then goes home
    ''' and disconnects.
    ''' </summary>
    Private Sub WithDownload(ByVal Identity As String, ByVal Location As Integer, ByVal Check As Action(Of Frm_NumericThickness))
        Try
            Instrument.Connect(Identity)
            Ui.Run(Sub()
                       Dim Screen = MyProject.Forms.Frm_NumericThickness
                       MyProject.Forms.Frm_PrireTroHomePage.Btn_Off_Thickness.PerformClick()
                       Assert.True(Screen.Visible)
                       Screen.Cmb_Location.SelectedIndex = Location
                       Screen.BtnDownload.PerformClick()
                       Check(Screen)
                   End Sub)
        Finally
            Instrument.Disconnect()
        End Try
    End Sub

    ''' <summary>The rows the table shows (columns 1 to 6 joined by commas), blank rows left out.</summary>
    Private Shared Function Table(ByVal Screen As Frm_NumericThickness) As String()
        Dim Grid = CType(Screen.Flx_ThicknessData.Controls(0), DataGridView)
        Return (From R As Integer In Enumerable.Range(1, Grid.RowCount - 1)
                Select Line = String.Join(",", Enumerable.Range(1, 6).Select(Function(C) Convert.ToString(Grid.Rows(R).Cells(C).Value)))
                Where Line.Trim(","c) <> "").ToArray()
    End Function

    ''' <summary>
    ''' Download: each routine (ATT0 for the Falcon, ATT2 for the Kestrel, chosen by the model type)
    ''' fills the table with the chosen location's readings, six columns each.
    ''' </summary>
    <Theory>
    <InlineData("numeric", 1, "ATT0")>
    <InlineData("kestrel", 3, "ATT2")>
    Public Sub Download_FillsTableWithLocationReadings(ByVal Identity As String, ByVal Location As Integer, ByVal Command As String)
        WithDownload(Identity, Location, Sub(Screen) Assert.Equal(Readings(Location), Table(Screen)))
        Assert.Contains("WTB" & Location & "  ->", Instrument.Log())
        Assert.Contains(Command & "  ->", Instrument.Log())
    End Sub

    ''' <summary>
    ''' Save: the screen's Save button with a .txt name writes the readings as comma text; the
    ''' thickness tab's Save to Excel button runs the same save, and a .xls name gives a workbook.
    ''' </summary>
    <Fact>
    Public Sub Save_WritesReadingsAsCommaTextOrWorkbook()
        Dim Text = Path.Combine(Path.GetTempPath(), "thickness_save.txt")
        Dim Book = Path.Combine(Path.GetTempPath(), "thickness_save.xls")
        File.Delete(Text)
        File.Delete(Book)
        WithDownload("numeric", 0, Sub(Screen)
                                       Ui.FileAnswers.Enqueue(Text)
                                       Screen.Button1.PerformClick()
                                       Ui.FileAnswers.Enqueue(Book)
                                       MyProject.Forms.Frm_MainContainer.Btn_SaveExcel.RaiseClick()
                                   End Sub)
        Assert.Equal(Readings(0), File.ReadAllLines(Text).Where(Function(L) L.Trim(","c) <> ""))
        Using Stream = File.OpenRead(Book)
            Dim Sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(Stream).GetSheetAt(0)
            Dim Rows = Enumerable.Range(0, Sheet.LastRowNum + 1).Select(Function(R) Sheet.GetRow(R)).
                Where(Function(R) R IsNot Nothing AndAlso R.Cells.Count > 0).
                Select(Function(R) String.Join(",", R.Cells.Select(Function(C) C.StringCellValue)))
            Assert.Equal(Readings(0), Rows)
        End Using
    End Sub

    ''' <summary>
    ''' Print: the Print button hands the table to the print path, whose page lands in the temp
    ''' folder: a row with a thickness in its second column for each reading, and no other.
    ''' </summary>
    <Fact>
    Public Sub Print_HandsTableToPrintPath()
        Dim Page = Path.Combine(Path.GetTempPath(), "Thickness_Reading.png")
        File.Delete(Page)
        Dim Columns = 0
        WithDownload("numeric", 1, Sub(Screen)
                                       Columns = CType(Screen.Flx_ThicknessData.Controls(0), DataGridView).ColumnCount
                                       Screen.Btn_PrintGrid.PerformClick()
                                   End Sub)
        Using Image As New Drawing.Bitmap(Page)
            ' Down column 2's inside (the page's 627-pixel table starts at its 100-pixel margin),
            ' a row's text starts where ink follows a blank or a ruled line.
            Dim Inside = Enumerable.Range(103 + 2 * (627 \ Columns), 627 \ Columns - 6)
            Dim Ink = Function(Y As Integer) Inside.Count(Function(X) Image.GetPixel(X, Y).GetBrightness < 0.5)
            Assert.Equal(Readings(1).Length, Enumerable.Range(100, 969).Count(Function(Y) Ink(Y) > 0 And Ink(Y) < Inside.Count And (Ink(Y - 1) = 0 Or Ink(Y - 1) = Inside.Count)))
        End Using
    End Sub

    ''' <summary>
    ''' Falcon (ATT0) parsing: only lines of exactly six fields become rows and readings (the
    ''' seven-field and three-field lines of location 4 are skipped), and the transfer ends at "complete".
    ''' </summary>
    <Fact>
    Public Sub FalconDownload_KeepsOnlySixFieldLines()
        Dim Kept = {"1,8.02,mm,5920,16/03/2024,08:00:01", "4,8.01,mm,5920,16/03/2024,08:01:02"}
        WithDownload("numeric", 4, Sub(Screen)
                                       Assert.Equal(Kept, Table(Screen))
                                       Assert.Equal(Kept, Screen.ArrayThickness.Take(CInt(Screen.Size_Thick)))
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Kestrel (ATT2) parsing: a record of more than six fields gives its first six; one of fewer
    ''' stops the download with "Error in download..." when its fields run out (its row shows the
    ''' fields it has), and the records after it are not read.
    ''' </summary>
    <Fact>
    Public Sub KestrelDownload_ShortRecordStopsWithError()
        WithDownload("kestrel", 4, Sub(Screen)
                                       Assert.Equal({"1,8.02,mm,5920,16/03/2024,08:00:01", "2,8.05,mm,5920,16/03/2024,08:00:20", "3,7.99,mm,,,"}, Table(Screen))
                                       Assert.Equal("Error in download...", Screen.Lbl_Status.Text)
                                   End Sub)
    End Sub

    ''' <summary>
    ''' End of the transfer with no readings: a download of a location the instrument holds none
    ''' for ends at "complete" (Falcon) or ACK (Kestrel) and leaves the table empty.
    ''' </summary>
    <Theory>
    <InlineData("numeric")>
    <InlineData("kestrel")>
    Public Sub Download_EmptyLocation_EndsWithEmptyTable(ByVal Identity As String)
        WithDownload(Identity, 13, Sub(Screen) Assert.Empty(Table(Screen)))
    End Sub

End Class
