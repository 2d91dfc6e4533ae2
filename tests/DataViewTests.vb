Imports System.Drawing
Imports System.Globalization
Imports ZALNOTIX.My
Imports Texts = ZALNOTIX.My.Resources.Resources

''' <summary>
''' The inspection-plan data view: the home page's thickness button for a plan-capable instrument
''' (the stand-in's "plan" identity) shows it; the plans' readings fill the thickness grid, coloured
''' by the chosen view; a reading shows its waveform, calibration and notes; plans are saved and
''' opened as files; a plan builds a workbook and merges into one; the block-location table and the
''' grid are exported. Most tests open tests/data/plans/dataview.sic: plan "BOILER A" (3 columns by
''' 2 rows, alarms 5 to 25: a calibration-only reading, an A-scan, a reading above the alarm, a
''' reading without a measurement, a B-scan with a note, an empty place) and plan "LINE B" (one
''' column of 3 readings, no alarms).
''' </summary>
Public Class DataViewTests
    Private Shared ReadOnly Data As String = Path.GetFullPath(Path.Combine(Instrument.StubsFolder(), "..", "tests", "data", "plans"))

    Private Shared ReadOnly Property Main As Frm_MainContainer
        Get
            Return MyProject.Forms.Frm_MainContainer
        End Get
    End Property

    Private Shared ReadOnly Property View As Frm_AdvThicknessDataView
        Get
            Return MyProject.Forms.Frm_AdvThicknessDataView
        End Get
    End Property

    ''' <summary>
    ''' Connects the plan-capable stand-in, opens the data view from the home page and, unless Plan
    ''' is Nothing, opens dataview.sic with the ribbon's Open button and double-clicks the plan
    ''' named Plan; then runs Job with a new empty folder for the files it writes. Afterwards the
    ''' home page again, every plan cleared, the folder removed, the instrument disconnected.
    ''' </summary>
    Private Shared Sub InView(ByVal Plan As String, ByVal Job As Action(Of String))
        ' The file dialogs fall back to the desktop when the folder they last showed is gone; a
        ' missing desktop stops them with a message box.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Dim Folder = NewFolder()
        Try
            Instrument.Connect("plan")
            Ui.Run(Sub()
                       Ui.Messages.Clear()
                       MyProject.Forms.Frm_PrireTroHomePage.Btn_Off_Thickness.PerformClick()
                       If Plan IsNot Nothing Then
                           Ui.FileAnswers.Enqueue(Path.Combine(Data, "dataview.sic"))
                           Main.Btn_OpenIP.RaiseClick()
                           DoubleClickPlan(Plan)
                       End If
                       Job(Folder)
                   End Sub)
        Finally
            Try
                Ui.Run(Sub()
                           Main.Btn_ScanView.RaiseClick()
                           Main.Btn_InspectViewHome.RaiseClick()
                           Redimention_InspectionPlans()
                           Ui.FileAnswers.Clear()
                           Ui.Messages.Clear()
                       End Sub)
            Finally
                Instrument.Disconnect()
                Directory.Delete(Folder, True)
            End Try
        End Try
    End Sub

    Private Shared Function Press(ByVal Button As MouseButtons, Optional ByVal At As Point = Nothing) As MouseEventArgs
        Return New MouseEventArgs(Button, 1, At.X, At.Y, 0)
    End Function

    ''' <summary>A double-click on the plan tree's (Nth) node with this text: the press selects it.</summary>
    Private Shared Sub DoubleClickPlan(ByVal Name As String, Optional ByVal Nth As Integer = 0)
        Dim Tree = CType(View.Trv_Plans.Controls(0), TreeView)
        Dim Node = Tree.Nodes(0).Nodes.Cast(Of TreeNode).Where(Function(n) n.Text = Name).ElementAt(Nth)
        Raise(Tree, "OnMouseDown", Press(MouseButtons.Left, New Point(Node.Bounds.Left + 2, Node.Bounds.Top + 2)))
        Raise(Tree, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>A left click on the grid's cell at Column, Row.</summary>
    Private Shared Sub ClickCell(ByVal Column As Integer, ByVal Row As Integer)
        Raise(View.GrdView_Thicknesses, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(Column, Row, 2, 2, Press(MouseButtons.Left)))
    End Sub

    ''' <summary>A right press on a range box, the colour dialog answered with Colour.</summary>
    Private Shared Sub PickColour(ByVal Box As TextBox, ByVal Colour As Color)
        View.CDL_ColourPicker.Color = Colour
        Using Picker As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler Picker.Tick, Sub()
                                        For Each Dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.Modal).ToList()
                                            Dialog.DialogResult = DialogResult.OK
                                        Next
                                    End Sub
            Picker.Start()
            Raise(Box, "OnMouseDown", Press(MouseButtons.Right))
        End Using
    End Sub

    ''' <summary>The grid's shown text, row by row, cells split by "|".</summary>
    Private Shared Function GridText() As String()
        Dim Grid = View.GrdView_Thicknesses
        Return Enumerable.Range(0, Grid.RowCount).Select(Function(r) String.Join("|", Enumerable.Range(0, Grid.ColumnCount).Select(Function(c) CStr(Grid(c, r).FormattedValue)))).ToArray()
    End Function

    Private Shared Function CellColour(ByVal Column As Integer, ByVal Row As Integer) As Color
        Return View.GrdView_Thicknesses(Column, Row).Style.BackColor
    End Function

    Private Shared Iterator Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        For Each Child As Control In Parent.Controls
            Yield Child
            For Each Inner In AllControls(Child)
                Yield Inner
            Next
        Next
    End Function

    ''' <summary>Whether the control, drawn as it shows, has a pixel for which Test holds.</summary>
    Private Shared Function Draws(ByVal Target As Control, ByVal Test As Func(Of Color, Boolean)) As Boolean
        Using Picture As New Bitmap(Target.Width, Target.Height)
            Target.DrawToBitmap(Picture, New Rectangle(0, 0, Target.Width, Target.Height))
            Return HasPixel(Picture, Test)
        End Using
    End Function

    Private Shared Function HasPixel(ByVal Picture As Bitmap, ByVal Test As Func(Of Color, Boolean)) As Boolean
        For x = 0 To Picture.Width - 1
            For y = 0 To Picture.Height - 1
                If Test(Picture.GetPixel(x, y)) Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>A new empty folder for files the test writes (in the temp folder, or in Parent).</summary>
    Private Shared Function NewFolder(Optional ByVal Parent As String = Nothing) As String
        Return Directory.CreateDirectory(Path.Combine(If(Parent, Path.GetTempPath()), "dataview-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    Private Shared Function Cell(ByVal Book As SpreadsheetGear.IWorkbook, ByVal Sheet As String, ByVal Address As String) As String
        Return Book.Worksheets(Sheet).Cells(Address).Text
    End Function

    ''' <summary>
    ''' Job: pick a plan downloaded from the instrument. A double-click in the plan tree shows that
    ''' plan's readings under its labels; the ribbon's plan list, filled as it drops down, switches to
    ''' the chosen plan, as its Display button does; the B-scan the instrument holds draws. Save Plan
    ''' File, Build Plan Workbook and Merge into Workbook are off until a plan is picked.
    ''' </summary>
    <Fact>
    Public Sub PickPlan_FromTreeAndRibbonList_GridShowsItsReadings()
        InView(Nothing,
               Sub(Folder)
                   Main.Btn_InspectViewHome.RaiseClick()
                   MyProject.Forms.Frm_PrireTroHomePage.Btn_InspectTransfer.PerformClick()
                   MyProject.Forms.Frm_TransferView.Btn_DFD_PC_All.PerformClick()
                   Main.Btn_InspectHome.RaiseClick()
                   MyProject.Forms.Frm_PrireTroHomePage.Btn_Off_Thickness.PerformClick()

                   Dim PlanButtons = Function() {Main.Btn_SaveFile.Enabled, Main.Btn_SaveIP.Enabled, Main.Btn_ExportData.Enabled}
                   Assert.Equal({False, False, False}, PlanButtons())
                   DoubleClickPlan("PIPE 7")
                   Assert.Equal({True, True, True}, PlanButtons())
                   Assert.Equal({"6.31|6.28|6.3|6.25", "6.12|5.98|6.05|6.1", "|||"}, GridText())
                   Assert.Equal("W", View.GrdView_Thicknesses.Columns(3).HeaderText)
                   Assert.Equal("MID", View.GrdView_Thicknesses.Rows(1).HeaderCell.Value)

                   Dim List = AllControls(Main).OfType(Of ComboBox).First(Function(c) c.Items Is Main.Cmb_InspectionPlans.Items)
                   Raise(List, "OnDropDown", EventArgs.Empty)
                   Assert.Equal({"TANK 1", "PIPE 7", "VESSEL 3"}, List.Items.Cast(Of String).ToArray())
                   List.SelectedIndex = 0
                   Raise(List, "OnDropDownClosed", EventArgs.Empty)
                   Assert.Equal({"12.52|12.48|11.97", "12.5|4.8|12.44"}, GridText())

                   DoubleClickPlan("VESSEL 3")
                   Main.Btn_Display.RaiseClick()
                   Assert.Equal({"12.52|12.48|11.97", "12.5|4.8|12.44"}, GridText())

                   ClickCell(1, 1)
                   Assert.True(View.Pic_BScanViewPort.Visible)
                   Assert.Equal("50", View.Txt_Sc_Range.Text)
                   Assert.True(Draws(View.Pic_BScanViewPort, Function(c) c.R > 200 AndAlso c.G < 50))
               End Sub)
    End Sub

    ''' <summary>
    ''' Job: the scan, min/max and range views colour the grid: by what each reading carries, against
    ''' the plan's alarms, and by the ten range bands that Auto Min / Max spreads over the alarms; a
    ''' band's colour picked on its box recolours its readings.
    ''' </summary>
    <Fact>
    Public Sub Views_ScanMinMaxRange_ColourTheGrid()
        InView("BOILER A",
               Sub(Folder)
                   Try
                       Assert.Equal({Color.LightSteelBlue, Color.LightCyan, Color.LightSteelBlue, Color.LightSteelBlue, Color.LightGreen, Color.Empty},
                                    {CellColour(0, 0), CellColour(1, 0), CellColour(2, 0), CellColour(0, 1), CellColour(1, 1), CellColour(2, 1)})

                       Main.Btn_MinMaxView.RaiseClick()
                       Assert.Equal({Color.LightGreen, Color.LightGreen, Color.LightGoldenrodYellow, Color.Empty, Color.LightBlue, Color.Empty},
                                    {CellColour(0, 0), CellColour(1, 0), CellColour(2, 0), CellColour(0, 1), CellColour(1, 1), CellColour(2, 1)})
                       Assert.Equal("< Min Value (5.00mm)", View.Lbl_ThinknessLegand1.Text)

                       Main.Btn_RangeView.RaiseClick()
                       View.Btn_AutoMinMax.PerformClick()
                       Assert.Equal("11 - 13", View.Txt_Rangebox4.Text)
                       Dim Band4 = Color.FromArgb(255, 180, 180)
                       Assert.Equal({Band4, Band4, Color.Blue, Color.Empty, Color.Yellow},
                                    {CellColour(0, 0), CellColour(1, 0), CellColour(2, 0), CellColour(0, 1), CellColour(1, 1)})

                       PickColour(View.Txt_Rangebox4, Color.Purple)
                       Assert.Equal(Color.Purple.ToArgb(), View.Txt_Rangebox4.BackColor.ToArgb())
                       Assert.Equal(Color.Purple.ToArgb(), CellColour(0, 0).ToArgb())
                   Finally
                       PickColour(View.Txt_Rangebox4, Color.FromArgb(255, 180, 180))
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Auto Range splits the typed limits into ten bands and labels the boxes; a left click leaves a
    ''' box's upper limit to edit, Enter keeps a value lying between its neighbours (readings move
    ''' band, the next box shows the new limit) and drops one that does not or is not a number;
    ''' limits that are not numbers are refused.
    ''' </summary>
    <Fact>
    Public Sub RangeBands_AutoRangeLabelsAndEditedLimits()
        InView("BOILER A",
               Sub(Folder)
                   Main.Btn_RangeView.RaiseClick()
                   View.Txt_RangeboxMax.Text = "30"
                   View.Txt_RangeboxMin.Text = "10"
                   View.Btn_AutoRange.PerformClick()
                   Assert.Equal({"> 30", "28 - 30", "12 - 14", "10 - 12", "< 10"},
                                {View.Txt_RangeboxMax.Text, View.Txt_Rangebox10.Text, View.Txt_Rangebox2.Text, View.Txt_Rangebox1.Text, View.Txt_RangeboxMin.Text})
                   Assert.Equal({Color.FromArgb(255, 230, 230), Color.FromArgb(255, 55, 55), Color.Yellow}, {CellColour(0, 0), CellColour(2, 0), CellColour(1, 1)})

                   Raise(View.Txt_Rangebox2, "OnMouseClick", Press(MouseButtons.Left))
                   Assert.Equal("14", View.Txt_Rangebox2.Text)
                   View.Txt_Rangebox2.Text = "12.5"
                   Raise(View.Txt_Rangebox2, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
                   Assert.Equal({"12 - 12.5", "12.5 - 16"}, {View.Txt_Rangebox2.Text, View.Txt_Rangebox3.Text})
                   Assert.Equal({Color.FromArgb(255, 205, 205), Color.FromArgb(255, 230, 230)}, {CellColour(0, 0), CellColour(1, 0)})

                   View.Txt_Rangebox2.Text = "20"
                   Raise(View.Txt_Rangebox2, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
                   Assert.Equal("12 - 12.5", View.Txt_Rangebox2.Text)
                   Raise(View.Txt_Rangebox3, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
                   Assert.Equal("12.5 - 16", View.Txt_Rangebox3.Text)
                   View.Txt_Rangebox1.Text = "11"
                   Raise(View.Txt_Rangebox1, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
                   Assert.Equal({"10 - 11", "11 - 12.5"}, {View.Txt_Rangebox1.Text, View.Txt_Rangebox2.Text})

                   View.Txt_RangeboxMax.Text = "thick"
                   View.Btn_AutoRange.PerformClick()
                   Assert.Equal("Max Value entered is not Numeric - Please Check Value", Ui.Messages.Last())
               End Sub)
    End Sub

    ''' <summary>
    ''' Job: a click on a reading shows its A-scan or B-scan with its calibration, or its calibration
    ''' alone, and its notes; an empty place shows blanks; the ribbon's Data View shows the last
    ''' reading clicked again.
    ''' </summary>
    <Fact>
    Public Sub ClickReading_ShowsWaveformCalibrationAndNotes()
        InView("BOILER A",
               Sub(Folder)
                   ClickCell(1, 0)
                   Assert.True(View.Grp_ScanDetails.Visible)
                   Assert.True(View.Pic_AlogViewPort.Visible)
                   Assert.Equal({"12.48", "30", "42", "5.0Mhz", "Positive", "--"},
                                {View.Txt_Thickness.Text, View.Txt_Sc_Range.Text, View.Txt_Sc_Gain.Text, View.Txt_Sc_Frequency.Text, View.Txt_ScG1_Mode.Text, View.Txt_Sc_Notes1.Text})
                   Assert.True(Draws(View.Pic_AlogViewPort, Function(c) c.G > 200 AndAlso c.R > 100 AndAlso c.R < 200 AndAlso c.B < 200))

                   ClickCell(1, 1)
                   Assert.True(View.Pic_BScanViewPort.Visible)
                   Assert.False(View.Pic_AlogViewPort.Visible)
                   Assert.Equal({"4.8", "50", "INSPECTOR A"}, {View.Txt_Thickness.Text, View.Txt_Sc_Range.Text, View.Txt_Sc_Notes1.Text})
                   Assert.True(Draws(View.Pic_BScanViewPort, Function(c) c.R > 200 AndAlso c.G < 50))

                   ClickCell(2, 0)
                   Assert.True(View.Grp_Calibration.Visible)
                   Assert.False(View.Grp_ScanDetails.Visible)
                   Assert.Equal({"26.1", "5800", "0.25"}, {View.Txt_Cal_Thickness.Text, View.Txt_Cal_Velocity.Text, View.Txt_Cal_ProbeZ.Text})

                   ClickCell(2, 1)
                   Assert.Equal({"--", "--"}, {View.Txt_Cal_Thickness.Text, View.Txt_Cal_Velocity.Text})

                   ClickCell(1, 0)
                   Main.Btn_BLNView.RaiseClick()
                   Main.Btn_DataView.RaiseClick()
                   Assert.True(View.Grp_ScanDetails.Visible)
                   Assert.False(View.Grp_FBLConver.Visible)
                   Assert.Equal("12.48", View.Txt_Thickness.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Job: the plan's Save Plan File button writes every plan as a collection (.sic) and Save Plan
    ''' writes the chosen one (.sip); opening either brings back the same readings and waveforms.
    ''' </summary>
    <Fact>
    Public Sub SavePlanFiles_ReopenToTheSameReadings()
        InView("BOILER A",
               Sub(Folder)
                   Assert.True(Main.Btn_SaveFile_IPOnly.Visible)
                   Ui.FileAnswers.Enqueue(Path.Combine(Folder, "both.sic"))
                   Main.Btn_SaveFile_IPOnly.RaiseClick()
                   Ui.FileAnswers.Enqueue(Path.Combine(Folder, "boiler.sip"))
                   Main.Btn_SaveInspectionPlan2.RaiseClick()
                   Assert.True(File.Exists(Path.Combine(Folder, "both.sic")) AndAlso File.Exists(Path.Combine(Folder, "boiler.sip")))

                   Redimention_InspectionPlans()
                   Ui.FileAnswers.Enqueue(Path.Combine(Folder, "both.sic"))
                   Main.Btn_OpenIP.RaiseClick()
                   Ui.FileAnswers.Enqueue(Path.Combine(Folder, "boiler.sip"))
                   Main.Btn_OpenIP.RaiseClick()
                   Dim Tree = CType(View.Trv_Plans.Controls(0), TreeView)
                   Assert.Equal({"BOILER A", "LINE B", "BOILER A"}, Tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())

                   DoubleClickPlan("LINE B")
                   Assert.Equal({"6.31", "6.12", "5.98"}, GridText())
                   DoubleClickPlan("BOILER A", 1)
                   Assert.Equal({"12.52|12.48|26.1", "-------|4.8|"}, GridText())
                   Assert.Equal({Color.LightCyan, Color.LightGreen}, {CellColour(1, 0), CellColour(1, 1)})
                   ClickCell(1, 0)
                   Assert.True(Draws(View.Pic_AlogViewPort, Function(c) c.G > 200 AndAlso c.R > 100 AndAlso c.R < 200 AndAlso c.B < 200))
               End Sub)
    End Sub

    ''' <summary>
    ''' Job: Build Plan Workbook makes the settings and readings sheets and shows them; Plan View
    ''' shows them again; Save Workbook writes them; the saved workbook merges the plan's readings
    ''' back in, on the "Inspection Plan" sheet for a plan without a location name.
    ''' </summary>
    <Fact>
    Public Sub PlanWorkbook_BuildShowSaveAndMergeBack()
        InView("BOILER A",
               Sub(Folder)
                   Dim Saved = Path.Combine(Folder, "boiler.xls")
                   Main.Btn_SaveIP.RaiseClick()
                   Assert.True(View.Grp_Excel.Visible)
                   Assert.Equal("BOILER A", CType(View.WBk_View_Mapping.ActiveWorksheet, SpreadsheetGear.ISheet).Name)
                   Main.Btn_DataView.RaiseClick()
                   Assert.False(View.Grp_Excel.Visible)
                   Main.Btn_PlanView.RaiseClick()
                   Assert.True(View.Grp_Excel.Visible)

                   Ui.FileAnswers.Enqueue(Saved)
                   Main.Btn_SaveExcelFile.RaiseClick()
                   Dim Book = SpreadsheetGear.Factory.GetWorkbook(Saved, CultureInfo.InvariantCulture)
                   Assert.Equal({"Inspection Plan Settings", "1", "20001", "BOILER A", "2", "3"},
                                {"A1", "C1", "E1", "B3", "D5", "F5"}.Select(Function(a) Cell(Book, "Settings", a)).ToArray())
                   Assert.Equal({"N", "E", "S", "TOP", "BOTTOM", "12.52", "12.48", "26.1", "--------", "4.8"},
                                {"B1", "C1", "D1", "A2", "A3", "B2", "C2", "D2", "B3", "C3"}.Select(Function(a) Cell(Book, "BOILER A", a)).ToArray())

                   DoubleClickPlan("BOILER A")
                   Ui.FileAnswers.Enqueue(Saved)
                   Main.Btn_ExportData.RaiseClick()
                   Assert.Empty(Ui.Messages)
                   Assert.True(View.Grp_Excel.Visible)
                   Dim Merged = View.WBk_View_Mapping.ActiveWorkbook
                   Assert.Equal({"12.52", "100000", "4.8", "26.1"}, {"B2", "B3", "C3", "D2"}.Select(Function(a) Cell(Merged, "BOILER A", a)).ToArray())

                   InspectionPlans(Array.FindIndex(InspectionPlans, Function(p) p.ISP_Settings.Location_ID = "BOILER A")).ISP_Settings.Location_ID = ""
                   Main.Btn_SaveIP.RaiseClick()
                   Ui.FileAnswers.Enqueue(Path.Combine(Folder, "blank.xls"))
                   Main.Btn_SaveExcelFile.RaiseClick()
                   Ui.FileAnswers.Enqueue(Path.Combine(Folder, "blank.xls"))
                   Main.Btn_ExportData.RaiseClick()
                   Assert.Empty(Ui.Messages)
                   Assert.Equal("100000", Cell(View.WBk_View_Mapping.ActiveWorkbook, "Inspection Plan", "B3"))
               End Sub)
    End Sub

    ''' <summary>
    ''' The settings sheet decides whether a workbook takes the plan's readings: a newer version is
    ''' warned of (only under the right header), another group ID or another grid size is refused.
    ''' </summary>
    <Fact>
    Public Sub MergeIntoWorkbook_SettingsSheetChecks()
        InView("BOILER A",
               Sub(Folder)
                   Dim Merge = Function(Header As String, Version As String, Group As String, Rows As String) As List(Of String)
                                   Dim Made = Path.Combine(NewFolder(Folder), "Settings.csv")
                                   File.WriteAllText(Made, Header & ",Version," & Version & ",," & Group & vbCrLf & vbCrLf & vbCrLf & vbCrLf & ",,," & Rows & ",,3" & vbCrLf)
                                   Ui.Messages.Clear()
                                   Ui.FileAnswers.Enqueue(Made)
                                   Main.Btn_ExportData.RaiseClick()
                                   Return Ui.Messages.ToList()
                               End Function
                   Assert.Equal({Texts.RS_WorkSheetWarning, Texts.RS_FileID_Error}, Merge("Inspection Plan Settings", "2", "20002", "2"))
                   Assert.Equal({Texts.RS_FileID_Error}, Merge("Plan Settings", "2", "20002", "2"))
                   Assert.Equal({Texts.RS_RowCol_Error_Message}, Merge("Inspection Plan Settings", "1", "20001", "5"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Job: the Block Location view (its ribbon button scrolled into the window) lists the plan's
    ''' places column by column (plan, column, row, probe zero, velocity, thickness; N/A where there
    ''' is no reading) and exports them to .xls; the plan tree's menu lists every plan (a
    ''' single-column plan once per row) and exports comma text.
    ''' </summary>
    <Fact>
    Public Sub BlockLocations_ExportToExcelAndCommaText()
        InView("BOILER A",
               Sub(Folder)
                   Dim Table = AllControls(Main).OfType(Of Button).First(Function(b) b.Text = Main.Btn_BLNView.Text)
                   Dim Bars = Table.Parent
                   Do Until TypeOf Bars Is DevComponents.DotNetBar.RibbonPanel
                       Bars = Bars.Parent
                   Loop
                   CType(Bars, ScrollableControl).AutoScrollPosition = New Point(Bars.Width, 0)
                   Assert.True(Main.ClientRectangle.Contains(Main.PointToClient(Table.PointToScreen(New Point(Table.Width \ 2, Table.Height \ 2)))))
                   Table.PerformClick()
                   Assert.True(View.Grp_FBLConver.Visible)
                   Ui.FileAnswers.Enqueue(Path.Combine(Folder, "boiler.xls"))
                   View.Btn_ExportBlockLocation.PerformClick()
                   Dim Book = SpreadsheetGear.Factory.GetWorkbook(Path.Combine(Folder, "boiler.xls"), CultureInfo.InvariantCulture)
                   Dim Row = Function(r As Integer) String.Join(",", "ABCDEF".Select(Function(c) Book.Worksheets("Sheet1").Cells(c & r).Text))
                   Assert.Equal({"1,1,1,0.25,5920,12.52", "1,1,2,0.25,5920,100000", "1,2,1,0.25,5920,12.48", "1,2,2,0.25,5920,4.8", "1,3,1,0.25,5800,26.1", "1,3,2,N/A,N/A,N/A", ",,,,,"},
                                Enumerable.Range(1, 7).Select(Row).ToArray())

                   Dim Tree = CType(View.Trv_Plans.Controls(0), TreeView)
                   Raise(Tree, "OnMouseDown", Press(MouseButtons.Right, New Point(Tree.Nodes(0).Bounds.Left + 2, Tree.Nodes(0).Bounds.Top + 2)))
                   Assert.True(View.Ctx_MakeBNL.Visible)
                   View.ExportAllPlansToBNLFormatToolStripMenuItem.PerformClick()
                   View.Ctx_MakeBNL.Close()
                   Ui.FileAnswers.Enqueue(Path.Combine(Folder, "all.csv"))
                   View.Btn_ExportBlockLocation.PerformClick()
                   Dim Lines = File.ReadAllLines(Path.Combine(Folder, "all.csv"))
                   Assert.Equal({"1,1,1,0.25,5920,12.52", "1,3,2,N/A,N/A,N/A", "2,1,1,,,6.31", "2,1,3,,,5.98", ",,,,,"}, {Lines(0), Lines(5), Lines(6), Lines(8), Lines(9)})
                   Assert.Equal(10, Lines.Length)
               End Sub)
    End Sub

    ''' <summary>
    ''' Job: the range view's Copy to Clipboard and the grid's menu copy the grid and keep its
    ''' picture in Grid.bmp; the grid's menu exports it as a SpreadsheetML workbook on the desktop
    ''' and has shell32 open it.
    ''' (Mono's grid leaves the headers out of the copied text and its clipboard does not hand the
    ''' copy back to the same program, so the picture is what is read back; the program names it
    ''' with a backslash, which Mono's picture files keep in the name.)
    ''' </summary>
    <Fact>
    Public Sub CopyAndExportGrid_HoldTheReadings()
        Dim Desktop = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim Exported = Path.Combine(Desktop, "exportedData.xls")
        Dim Picture = Windows.Forms.Application.UserAppDataPath & "\Grid.bmp"
        Dim Copied = Function() As Boolean
                         Using Grid As New Bitmap(Picture)
                             Return HasPixel(Grid, Function(c) c.ToArgb() = Color.Yellow.ToArgb())
                         End Using
                     End Function
        Dim Blank = Sub()
                        Using Dot As New Bitmap(1, 1)
                            Dot.Save(Picture)
                        End Using
                    End Sub
        Try
            InView("BOILER A",
                   Sub(Folder)
                       Main.Btn_RangeView.RaiseClick()
                       View.Btn_AutoMinMax.PerformClick()
                       Blank()
                       View.Btn_CopytoClip.PerformClick()
                       Assert.Empty(Ui.Messages)
                       Assert.True(Copied())

                       Blank()
                       File.Delete(Exported)
                       Raise(View.GrdView_Thicknesses, "OnMouseDown", Press(MouseButtons.Right))
                       Assert.True(View.CtxMenu_GridRight.Visible)
                       View.CopyGridToClipboardToolStripMenuItem.PerformClick()
                       Assert.True(Copied())
                       File.Delete("shell32.log")
                       View.ExportToExcelToolStripMenuItem.PerformClick()
                       View.CtxMenu_GridRight.Close()
                       ' The workbook is written, then handed to shell32's stand-in to open.
                       Assert.Equal({"Open " & Desktop & "\exportedData.xls"}, File.ReadAllLines("shell32.log"))
                       Dim Xml = File.ReadAllText(Exported)
                       Assert.Contains("<ss:Data ss:Type=""String"">S</ss:Data>", Xml)
                       Assert.Contains("<ss:Data ss:Type=""String"">26.1</ss:Data>", Xml)
                       Assert.Contains("<ss:Data ss:Type=""String"">-------</ss:Data>", Xml)
                   End Sub)
        Finally
            File.Delete(Exported)
        End Try
    End Sub
End Class
