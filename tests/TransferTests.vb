Imports System.Drawing
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports ZALNOTIX.My

''' <summary>
''' The transfer screen with the stand-in instrument's "plan" identity: inspection plans (the home
''' page's transfer button) and panels and A-logs (the Transfer tab) between the instrument and
''' the PC, deleting on the instrument, clearing on the PC, the PC files and the list styles; then
''' the reply readers, the plan file writer and readers, the list parsers and the slot finders
''' those jobs rest on.
''' </summary>
Public Class TransferTests
    Private Shared ReadOnly Data As String = Path.GetFullPath(Path.Combine(Instrument.StubsFolder(), "..", "tests", "data", "transfer"))
    Private Const GS As String = ChrW(29)
    Private Const RS As String = ChrW(30)
    Private Const US As String = ChrW(31)

    Private Shared ReadOnly Property Main As Frm_MainContainer
        Get
            Return MyProject.Forms.Frm_MainContainer
        End Get
    End Property

    Private Shared ReadOnly Property Transfer As Frm_TransferView
        Get
            Return MyProject.Forms.Frm_TransferView
        End Get
    End Property

    ''' <summary>
    ''' Connects the plan-capable stand-in and opens the transfer screen as the user does: the home
    ''' page's transfer button shows the plans; a click on the Transfer tab then shows the stores.
    ''' Job runs there; afterwards the home page again, PC plans and stores cleared, answers reset,
    ''' the instrument disconnected.
    ''' </summary>
    Private Shared Sub InTransfer(ByVal Stores As Boolean, ByVal Job As Action)
        Try
            Instrument.Connect("plan")
            Ui.Run(Sub()
                       Ui.Messages.Clear()
                       MyProject.Forms.Frm_PrireTroHomePage.Btn_InspectTransfer.PerformClick()
                       If Stores Then Main.Rtab_Transfer.RaiseClick()
                       Job()
                   End Sub)
        Finally
            Try
                Ui.Run(Sub()
                           If Not MyProject.Forms.Frm_PrireTroHomePage.Visible Then Main.Btn_Home.RaiseClick()
                           Redimention_InspectionPlans()
                           ReInitialise_PCData()
                           Ui.FileAnswers.Clear()
                           Ui.Messages.Clear()
                           Ui.MessageAnswer = DialogResult.OK
                       End Sub)
            Finally
                Instrument.Disconnect()
            End Try
        End Try
    End Sub

    ''' <summary>The message boxes shown since the transfer screen opened, in order.</summary>
    Private Shared Sub AssertMessages(ByVal ParamArray Texts() As String)
        Assert.Equal(Texts, Ui.Messages)
    End Sub

    ''' <summary>The first Count items' texts of the instrument list.</summary>
    Private Shared Function DFDList(ByVal Count As Integer) As String()
        Return Enumerable.Range(0, Count).Select(Function(i) Transfer.LstView_DFDMem.Items(i).Text).ToArray()
    End Function

    ''' <summary>The first Count items' names (second column) of the PC list; plans add "|" and the unique ID.</summary>
    Private Shared Function PCList(ByVal Count As Integer, Optional ByVal WithID As Boolean = False) As String()
        Return Enumerable.Range(0, Count).Select(Function(i)
                                                     Dim Item = Transfer.LstView_PCMem.Items(i)
                                                     If Not WithID Then Return Item.SubItems(1).Text
                                                     Return Item.SubItems(1).Text & "|" & If(Item.SubItems.Count > 3, Item.SubItems(3).Text, "")
                                                 End Function).ToArray()
    End Function

    ''' <summary>The commands the stand-in received (with their answers) since Mark, one a line.</summary>
    Private Shared Function LogSince(ByVal Mark As Integer) As String
        Return Instrument.Log().Substring(Mark)
    End Function

    ''' <summary>
    ''' A plan as text: its settings, then every valid reading (place, thickness, notes, flag) with
    ''' its calibration and, when flagged, its waveform; the labels and sequence text it holds.
    ''' </summary>
    Private Shared Function PlanText(ByVal Plan As Integer) As String
        Dim P = InspectionPlans(Plan)
        Dim Text As New List(Of String)
        Text.Add(Construct_Inspection_Settings_String(Plan, "|"))
        For Y = 0 To CInt(P.ISP_Settings.Grid_Row_Max)
            For X = 0 To CInt(P.ISP_Settings.Grid_Colm_Max) - 1
                Dim R = P.ThicknessReadings(Y, X)
                If Not R.IsValid Then Continue For
                Text.Add(String.Join("|", R.Reading_Loc_x, R.Reading_Loc_y, R.Thickness, R.NotesLine(0), R.NotesLine(1), R.NotesLine(2), R.NotesLine(3), R.Waveform_TFlag))
                With P.Calibration(Y, X)
                    Text.Add(String.Join("|", .Velocity, .Range, .Delay, .Probe_Zero, .System_Gain, .T_Comp_State, .T_Comp_K, .Cal_temp, .Mat_temp, .Frequency, .TransmitSet.tx_Mode, .TransmitSet.rect_mode, .TransmitSet.units, .TransmitSet.damping, .TransmitSet.trigger, .TCG_mode, .AGC_mode, .BScanMode, .BScan_Width, .BScan_Speed, .MeasurementMode, .G1_State, .G2_State, .G1_Start, .G2_Start, .G1_Width, .G2_Width, .G1_Level, .G2_Level, .Date_Taken.Day, .Date_Taken.Month, .Date_Taken.Year, .Time_Taken.hours, .Time_Taken.minutes, .Time_Taken.seconds))
                End With
                If Val(R.Waveform_TFlag) <> 0 Then Text.Add(String.Join("|", R.WaveFormdataMax.Take(250)) & "/" & String.Join("|", R.WaveformdataMin.Take(250)))
            Next
        Next
        If CStr(P.XCustomLabels.IsValid) = "True" Then Text.Add("X:" & String.Join("|", P.XCustomLabels.Label.Take(CInt(P.ISP_Settings.Grid_Colm_Max))))
        If CStr(P.YCustomLabels.IsValid) = "True" Then Text.Add("Y:" & String.Join("|", P.YCustomLabels.Label.Take(CInt(P.ISP_Settings.Grid_Row_Max))))
        If P.ISP_Settings.Has_Sequence_Text Then Text.Add("T:" & String.Join("|", P.SequenceText.Select(Function(t) t.TextLabel)))
        Return String.Join(vbLf, Text)
    End Function

#Region "Jobs"

    ''' <summary>
    ''' Plan mode: the selected instrument plan, then all of them, come to the PC (AIZ6..AIZ15);
    ''' the PC list shows each plan once, by name and unique ID, and the progress panel with its
    ''' bar is shown while they come.
    ''' </summary>
    <Fact>
    Public Sub PlanDownload_SelectedThenAll_ListsEachPlanOnceByNameAndID()
        InTransfer(False,
                   Sub()
                       Dim Seen As New List(Of String)
                       Dim Watch As EventHandler = Sub(s, e) Seen.Add(Transfer.Pnl_Progress.Visible & " " & Transfer.Pbar_Download.Value)
                       AddHandler Transfer.Lbl_ProgressMessage.TextChanged, Watch
                       Try
                           Assert.Equal({"TANK 1", "PIPE 7", "VESSEL 3"}, DFDList(3))
                           Transfer.LstView_DFDMem.Items(1).Selected = True
                           Transfer.Btn_DFD_PC_Selected.PerformClick()
                           Assert.Equal({"PIPE 7|10002", "Empty|"}, PCList(2, True))
                           Transfer.Btn_DFD_PC_All.PerformClick()
                           Assert.Equal({"PIPE 7|10002", "TANK 1|10001", "VESSEL 3|10003", "Empty|"}, PCList(4, True))
                       Finally
                           RemoveHandler Transfer.Lbl_ProgressMessage.TextChanged, Watch
                       End Try
                       Assert.False(Transfer.Pnl_Progress.Visible)
                       Assert.Contains(Seen, Function(s) s.StartsWith("True") AndAlso Not s.EndsWith(" 0"))
                       AssertMessages()
                       Assert.Matches("AIZ6,2 .*AIZ7 .*AIZ9 .*AIZ8 .*AIZ10 .*AIZ14 .*AIZ15 ", Instrument.Log().Replace(vbLf, " "))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Stores mode: the selected panel and then all A-logs come to the PC, the PC list showing
    ''' each by its label; the instrument's working set is stored and put back around each run.
    ''' </summary>
    <Fact>
    Public Sub StoresDownload_SelectedPanelThenAllAlogs_FillPCLists()
        InTransfer(True,
                   Sub()
                       Dim Mark = 0
                       Assert.Equal({"WELD A", "PIPE 2", "Empty", "PLATE"}, DFDList(4))
                       Transfer.LstView_DFDMem.Items(1).Selected = True
                       Mark = Instrument.Log().Length
                       Transfer.Btn_DFD_PC_Selected.PerformClick()
                       Assert.Equal({"PIPE 2", "Empty"}, PCList(2))
                       Transfer.Btn_Alogs.PerformClick()
                       Assert.Equal({"Empty"}, PCList(1))
                       Transfer.Btn_DFD_PC_All.PerformClick()
                       Assert.Equal({"WELD1", "WELD2", "FLANGE", "Empty"}, PCList(4))
                       AssertMessages()
                       Dim Sent = Regex.Matches(LogSince(Mark), "^\S+  (\S+)", RegexOptions.Multiline).Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList()
                       Assert.Equal({"WPS100", "WSM0", "ADP", "WPS2", "WSM1", "ADP", "AMD"}, Sent.SkipWhile(Function(c) c <> "WPS100").Take(7))
                       Assert.Equal({"WAS5", "WAM1", "ADA", "AMD"}, Sent.SkipWhile(Function(c) c <> "WAS5").Take(4))
                       Assert.Equal({"WPS100", "WSM1", "ADP", "WPS100", "WSM2", "ADP", "WPS1"}, Sent.Skip(Sent.Count - 7))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Stores mode upload: an A-log opened from a file goes to the instrument with "all", and a
    ''' downloaded panel dragged onto an empty instrument store goes there with "selected"; the
    ''' instrument's next lists show both.
    ''' </summary>
    <Fact>
    Public Sub StoresUpload_AllAlogsAndDraggedPanel_ShowInInstrumentLists()
        InTransfer(True,
                   Sub()
                       Transfer.Btn_Alogs.PerformClick()
                       Ui.FileAnswers.Enqueue(Path.Combine(Data, "pcdata.dfd"))
                       Main.Btn_OpenIPCollection.RaiseClick()
                       Assert.Equal({"UPLOAD1", "Empty"}, PCList(2))
                       Transfer.Btn_PC_DFD_All.PerformClick()

                       Transfer.Btn_Panels.PerformClick()
                       Transfer.LstView_DFDMem.Items(3).Selected = True
                       Transfer.Btn_DFD_PC_Selected.PerformClick()
                       Assert.Equal({"PLATE"}, PCList(1))
                       Dim DFD = Transfer.LstView_DFDMem
                       Dim Over = New DragEventArgs(New DataObject("0,"), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                       Raise(DFD, "OnDragOver", Over)
                       Assert.Equal(DragDropEffects.None, Over.Effect)
                       Transfer.LstView_PCMem.Items(0).Selected = True
                       Dim R = DFD.GetItemRect(2)
                       Dim At = DFD.PointToScreen(New Point(R.X + R.Width \ 2, R.Y + R.Height \ 2))
                       Raise(DFD, "OnDragDrop", New DragEventArgs(New DataObject("0,1"), 0, At.X, At.Y, DragDropEffects.Copy, DragDropEffects.Copy))
                       Assert.Equal("PC - S:1", DFD.Items(2).Text)
                       Transfer.Btn_PC_DFD_Selected.PerformClick()
                       Assert.Equal({"WELD A", "PIPE 2", "PLATE", "PLATE"}, DFDList(4))
                       Transfer.Btn_Alogs.PerformClick()
                       Assert.Equal({"UPLOAD1", "WELD2", "Empty"}, DFDList(3))
                       AssertMessages("Only Valid Alogs for DFD Model Will be Transferred")
                   End Sub)
    End Sub

    ''' <summary>
    ''' The ribbon's Quick Download (shown in stores mode) brings every panel and A-log to the PC.
    ''' </summary>
    <Fact>
    Public Sub QuickDownload_BringsAllPanelsAndAlogs()
        InTransfer(True,
                   Sub()
                       Assert.True(Main.Rbar_QuickDownload.Visible)
                       Main.Btn_QuickDownload.RaiseClick()
                       Assert.Equal({"WELD A", "PIPE 2", "PLATE", "Empty"}, PCList(4))
                       Transfer.Btn_Alogs.PerformClick()
                       Assert.Equal({"WELD1", "WELD2", "FLANGE", "Empty"}, PCList(4))
                       AssertMessages()
                   End Sub)
    End Sub

    ''' <summary>Cancel during a quick download stops it: the stores after it stay on the instrument.</summary>
    <Fact>
    Public Sub QuickDownload_Cancel_StopsAtTheNextStore()
        InTransfer(True,
                   Sub()
                       Dim Cancel As EventHandler = Sub(s, e)
                                                        If Transfer.Lbl_ProgressMessage.Text = "Downloading PANEL : 3" Then Transfer.Btn_DownloadCancel.PerformClick()
                                                    End Sub
                       AddHandler Transfer.Lbl_ProgressMessage.TextChanged, Cancel
                       Try
                           Main.Btn_QuickDownload.RaiseClick()
                       Finally
                           RemoveHandler Transfer.Lbl_ProgressMessage.TextChanged, Cancel
                       End Try
                       Assert.Equal({"WELD A", "PIPE 2", "Empty"}, PCList(3))
                       Transfer.Btn_Alogs.PerformClick()
                       Assert.Equal({"Empty"}, PCList(1))
                       AssertMessages()
                       Assert.DoesNotContain("WAS1", Instrument.Log())
                   End Sub)
    End Sub

    ''' <summary>
    ''' The ribbon's delete buttons, each confirmed: all A-logs and all panels (stores mode), all
    ''' plans (plan mode); the instrument's next lists are empty.
    ''' </summary>
    <Fact>
    Public Sub DeleteOnInstrument_AllAlogsPanelsAndPlans_EmptiesItsLists()
        InTransfer(True,
                   Sub()
                       Main.Btn_DeleteAllAlogs.RaiseClick()
                       Main.Btn_DeleteAllPanels.RaiseClick()
                       Assert.Equal({"Empty", "Empty", "Empty", "Empty"}, DFDList(4))
                       Transfer.Btn_Alogs.PerformClick()
                       Assert.Equal({"Empty", "Empty", "Empty", "Empty", "Empty"}, DFDList(5))
                       Dim Log = Instrument.Log()
                       Assert.Contains("AWZ  ->  AWZ<CR>", Log)
                       Assert.Contains("ANZ  ->  ANZ<CR>", Log)
                       Main.Btn_Home.RaiseClick()
                       MyProject.Forms.Frm_PrireTroHomePage.Btn_InspectTransfer.PerformClick()
                       Assert.True(Transfer.GetValidDFDInspectPState(1))
                       Main.Btn_DeleteInspection.RaiseClick()
                       Assert.False(Transfer.GetValidDFDInspectPState(1))
                       AssertMessages("Delete the Alogs stored in the DFD?", "Delete the panels stored in the DFD?", "Delete all inspection plans stored in the DFD?", "Delete all inspection plans stored in the DFD?")
                       Assert.EndsWith("AIZ11  ->  -1<CR>", Instrument.Log().TrimEnd())
                   End Sub)
    End Sub

    ''' <summary>
    ''' The ribbon's PC clear buttons, each confirmed, empty only their own kind: panels, A-logs,
    ''' B-scans.
    ''' </summary>
    <Fact>
    Public Sub ClearOnPC_PanelsAlogsBScans_EachEmptiesOnlyItsKind()
        InTransfer(True,
                   Sub()
                       Ui.FileAnswers.Enqueue(Path.Combine(Data, "pcdata.dfd"))
                       Main.Btn_OpenIPCollection.RaiseClick()
                       Transfer.LstView_DFDMem.Items(0).Selected = True
                       Transfer.Btn_DFD_PC_Selected.PerformClick()
                       Assert.Equal({"WELD A"}, PCList(1))
                       Main.Btn_Clear_PC_Panels.RaiseClick()
                       Assert.Equal({"Empty"}, PCList(1))
                       Transfer.Btn_Alogs.PerformClick()
                       Assert.Equal({"UPLOAD1"}, PCList(1))
                       Assert.True(PCDataFile(0).DFDBScan(1).IsValid)
                       Main.Btn_ClearPC_Alogs.RaiseClick()
                       Assert.Equal({"Empty"}, PCList(1))
                       Assert.True(PCDataFile(0).DFDBScan(1).IsValid)
                       Main.Btn_Clear_PC_BScans.RaiseClick()
                       Assert.False(PCDataFile(0).DFDBScan(1).IsValid)
                       AssertMessages("Delete the panels held on the PC?", "Delete the Alogs held on the PC?", "Delete the B-Scans held on the PC?")
                   End Sub)
    End Sub

    ''' <summary>The ribbon's clear-plans button empties the PC plan list on Yes and keeps it on No.</summary>
    <Fact>
    Public Sub ClearLoadedPlans_OnYesOnly_EmptiesPCPlanList()
        InTransfer(False,
                   Sub()
                       Transfer.Btn_DFD_PC_All.PerformClick()
                       Ui.MessageAnswer = DialogResult.No
                       Main.Btn_Clear_Plans.RaiseClick()
                       Assert.Equal({"TANK 1", "PIPE 7"}, PCList(2))
                       Ui.MessageAnswer = DialogResult.Yes
                       Main.Btn_Clear_Plans.RaiseClick()
                       Assert.Equal({"Empty", "Empty"}, PCList(2))
                       Assert.Equal(1, GetNextFreeIPSlot())
                       AssertMessages("Clear the loaded inspection plans?", "Clear the loaded inspection plans?")
                   End Sub)
    End Sub

    ''' <summary>
    ''' The PC's files: in plan mode the downloaded plans saved as a collection (.sic) open again
    ''' as the same plans (settings, readings, waveforms, calibrations, labels, sequence text)
    ''' after them; in stores mode the downloaded A-log saved (.dfd) and opened again after
    ''' clearing the PC gives the same A-log list and settings.
    ''' </summary>
    <Fact>
    Public Sub PCFiles_SaveThenOpen_GiveSamePlansAndAlog()
        Dim Plans = Path.Combine(Path.GetTempPath(), "transfer_collection.sic")
        Dim Alogs = Path.Combine(Path.GetTempPath(), "transfer_alog.dfd")
        File.Delete(Plans)
        File.Delete(Alogs)
        InTransfer(False,
                   Sub()
                       Transfer.Btn_DFD_PC_All.PerformClick()
                       Ui.FileAnswers.Enqueue(Plans)
                       Main.Btn_SaveIPCollection.RaiseClick()
                       Ui.FileAnswers.Enqueue(Plans)
                       Main.Btn_OpenIPCollection.RaiseClick()
                       Assert.Equal({"TANK 1", "PIPE 7", "VESSEL 3", "TANK 1", "PIPE 7", "VESSEL 3", "Empty"}, PCList(7))
                       For Plan = 1 To 3
                           Assert.Equal(PlanText(Plan), PlanText(Plan + 3))
                       Next
                       AssertMessages()
                   End Sub)
        InTransfer(True,
                   Sub()
                       Transfer.Btn_Alogs.PerformClick()
                       Transfer.Btn_DFD_PC_All.PerformClick()
                       Dim Before = PCDataFile(0).Alogs(1)
                       Ui.FileAnswers.Enqueue(Alogs)
                       Main.ButtonItem5.RaiseClick()
                       Main.Btn_ClearPC_Alogs.RaiseClick()
                       Assert.Equal({"Empty"}, PCList(1))
                       Ui.FileAnswers.Enqueue(Alogs)
                       Main.Btn_OpenIPCollection.RaiseClick()
                       Assert.Equal({"WELD1", "Empty"}, PCList(2))
                       Dim After = PCDataFile(0).Alogs(1)
                       Assert.Equal({Before.Serial.Value, Before.CAL.Range.Value, Before.CAL.Gain.Value, Before.GATE(0).Level.Value, Before.Notes.Location.Value},
                                    {After.Serial.Value, After.CAL.Range.Value, After.CAL.Gain.Value, After.GATE(0).Level.Value, After.Notes.Location.Value})
                       Assert.Equal(Before.ALog.maxVals.Take(255).Select(Function(v) Val(v.Value)), After.ALog.maxVals.Take(255).Select(Function(v) Val(v.Value)))
                       AssertMessages("Delete the Alogs held on the PC?")
                   End Sub)
    End Sub

    ''' <summary>
    ''' A right click on either list opens the view-style menu; its items set that list's view
    ''' (the instrument list offers no details view).
    ''' </summary>
    <Fact>
    Public Sub ListStyleMenu_SetsTheClickedListsView()
        InTransfer(True,
                   Sub()
                       Dim RightClick = New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)
                       Raise(Transfer.LstView_PCMem, "OnMouseDown", RightClick)
                       Assert.True(Transfer.Ctn_Details.Visible)
                       Transfer.Ctm_SmallIcons.PerformClick()
                       Assert.Equal(View.SmallIcon, Transfer.LstView_PCMem.View)
                       Transfer.Ctn_Details.PerformClick()
                       Assert.Equal(View.Details, Transfer.LstView_PCMem.View)
                       Transfer.Ctm_ViewStyle.Close()
                       Raise(Transfer.LstView_DFDMem, "OnMouseDown", RightClick)
                       Assert.False(Transfer.Ctn_Details.Visible)
                       For Each Pick In {New KeyValuePair(Of ToolStripItem, View)(Transfer.Ctn_Lists, View.List),
                                         New KeyValuePair(Of ToolStripItem, View)(Transfer.Ctn_Titles, View.Tile),
                                         New KeyValuePair(Of ToolStripItem, View)(Transfer.Ctm_LargeIcons, View.LargeIcon)}
                           Pick.Key.PerformClick()
                           Assert.Equal(Pick.Value, Transfer.LstView_DFDMem.View)
                       Next
                       Transfer.Ctm_ViewStyle.Close()
                       Assert.Equal(View.Details, Transfer.LstView_PCMem.View)
                       AssertMessages()
                   End Sub)
    End Sub

#End Region

#Region "What the jobs rest on"

    ''' <summary>The AIZ6 reply for a plan: grid bits, columns, rows, unique ID; notes 2 set.</summary>
    Private Shared Function SettingsReply(ByVal GridBits As String, ByVal Columns As String, ByVal Rows As String, ByVal GroupID As String) As String
        Dim Notes = Enumerable.Range(1, 15).Select(Function(n) If(n = 2, "PROBE 5MHZ", ""))
        Return String.Join(US, {"AIZ6", "TANK 1", "EAST WALL"}.Concat(Notes).Concat({GridBits, "0", "0", "5.00", "25.00", Columns, Rows, "0", GroupID, "10", "22", "05", "12", "03", "2024"}))
    End Function

    ''' <summary>Reply groups as the instrument sends them: RS before each, fields split by US (written with |).</summary>
    Private Shared Function Reply(ByVal Echo As String, ByVal ParamArray Groups() As String) As String
        Return Echo & String.Concat(Groups.Select(Function(g) RS & g.Replace("|", US)))
    End Function

    ''' <summary>Read_Calibration_Line, the AIZ8 reader (private to the program's data module).</summary>
    Private Shared Sub ReadCalibrationReply(ByVal Plan As Integer, ByVal Text As String)
        GetType(Frm_MainContainer).Assembly.GetType("ZALNOTIX.DataStructures").GetMethod("Read_Calibration_Line", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, New Object() {Plan, Text})
    End Sub

    ''' <summary>
    ''' Fills a plan from instrument replies as a download does (AIZ6, 7, 9, 8, 10, 14, 15): a
    ''' 3 x 2 grid with two readings (one with notes and an A-scan), a calibration, labels and
    ''' sequence text.
    ''' </summary>
    Private Shared Sub FillPlan(ByVal Plan As Integer)
        Dim Pairs = String.Join("|", Enumerable.Range(0, 250).Select(Function(i) (i Mod 200) & "|" & (i Mod 200) \ 2))
        Read_Inspection_Plan_Line(Plan, SettingsReply("1", "3", "2", "10001"))
        Read_Readings_Line(Plan, Reply("AIZ7", "2|1|4.80|17|10", "0|0|12.52|0|0", ChrW(4)) & RS)
        Read_WaveLine(Plan, Reply("AIZ9", "2|1|10|" & Pairs, ChrW(4)))
        ReadCalibrationReply(Plan, Reply("AIZ8", "2|1|5920|50|0|25000|40|0|0|20|20|2|200|0|0|0|0|0|0|1|0|5|20|0|10|12|50|40|12|03|2024|10|15|30", ChrW(4) & GS))
        ReadSequenceText(Plan, Reply("AIZ10", "P0|P1|P2|") & US)
        ReadXCustomLine(Plan, Reply("AIZ14", "A|B|C|D|") & US)
        ReadYCustomLine(Plan, Reply("AIZ15", "TOP|MID|") & US)
    End Sub

    ''' <summary>
    ''' The AIZ6 settings reply fills the plan's settings and sizes its grid; without the grid bit
    ''' a plan has one column whatever was sent, and an empty unique ID gets a made-up one.
    ''' </summary>
    <Fact>
    Public Sub AizSettingsReply_FillsSettingsAndGrid()
        Ui.Run(Sub()
                   Main.Show()
                   Try
                       Read_Inspection_Plan_Line(1, SettingsReply("1", "3", "2", "10001"))
                       Assert.Equal("TANK 1|EAST WALL||PROBE 5MHZ" & New String("|"c, 14) & "1|0|0|5.00|25.00|3|2|0|10001|10|22|05|12|03|2024", Construct_Inspection_Settings_String(1, "|"))
                       Assert.Equal({2, 3}, {InspectionPlans(1).ThicknessReadings.GetUpperBound(0), InspectionPlans(1).ThicknessReadings.GetUpperBound(1)})
                       Read_Inspection_Plan_Line(2, SettingsReply("0", "6", "4", ""))
                       Assert.Equal("1", InspectionPlans(2).ISP_Settings.Grid_Colm_Max)
                       Assert.Matches("^[0-9]+$", InspectionPlans(2).ISP_Settings.GroupID)
                   Finally
                       Redimention_InspectionPlans()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' The AIZ7 and AIZ9 replies: readings land at their grid place (outside the grid they are
    ''' dropped), the notes one per hex digit; an A-scan (flag 10) gives max and min pairs, a
    ''' B-scan (flag 11) single values.
    ''' </summary>
    <Fact>
    Public Sub AizReadingsAndWaveformReplies_FillGridCells()
        Ui.Run(Sub()
                   Main.Show()
                   Try
                       Read_Inspection_Plan_Line(1, SettingsReply("1", "3", "2", "10001"))
                       Read_Readings_Line(1, Reply("AIZ7", "2|1|4.80|0|10", "0|2|6.5|0|11", "5|1|9.99|0|0", ChrW(4)) & RS)
                       Dim Cells = InspectionPlans(1).ThicknessReadings
                       Assert.Equal({"4.8 10", "6.5 11"}, {Cells(1, 2).Thickness & " " & Cells(1, 2).Waveform_TFlag, Cells(2, 0).Thickness & " " & Cells(2, 0).Waveform_TFlag})
                       Assert.Equal(2, Cells.Cast(Of DataStructures.T_Thickness_Reading).Count(Function(c) c.IsValid))
                       Dim Pairs = String.Join("|", Enumerable.Range(0, 250).Select(Function(i) i & "|" & i \ 2))
                       Dim Singles = String.Join("|", Enumerable.Range(0, 250).Select(Function(i) 250 - i))
                       Read_WaveLine(1, Reply("AIZ9", "2|1|10|" & Pairs, "0|2|11|" & Singles, ChrW(4)))
                       Assert.Equal({0.0, 1, 249}, {Cells(1, 2).WaveFormdataMax(0), Cells(1, 2).WaveFormdataMax(1), Cells(1, 2).WaveFormdataMax(249)})
                       Assert.Equal({0.0, 0, 124}, {Cells(1, 2).WaveformdataMin(0), Cells(1, 2).WaveformdataMin(1), Cells(1, 2).WaveformdataMin(249)})
                       Assert.Equal({250.0, 1}, {Cells(2, 0).WaveFormdataMax(0), Cells(2, 0).WaveFormdataMax(249)})
                       Read_Readings_Line(1, Reply("AIZ7", "1|0|5.5|193|0", ChrW(4)) & RS)
                       Assert.Equal({0, 0, 1, 12}, Cells(0, 1).NotesLine.Take(4))
                   Finally
                       Redimention_InspectionPlans()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' The AIZ8 reply: 34 fields per cell (others skipped), probe zero sent times 100000, the
    ''' transmit bits unpacked. The label replies: X labels up to the columns, Y labels up to the
    ''' rows, sequence text one per row and one more.
    ''' </summary>
    <Fact>
    Public Sub AizCalibrationAndLabelReplies_FillPlan()
        Ui.Run(Sub()
                   Main.Show()
                   Try
                       FillPlan(1)
                       ReadCalibrationReply(1, Reply("AIZ8", "0|0|1|2|3"))
                       With InspectionPlans(1).Calibration(1, 2)
                           Assert.Equal("5920|50|0.25|40|2|10|12|12/03/2024|10:15:30", String.Join("|", .Velocity, .Range, .Probe_Zero, .System_Gain, .Frequency, .G1_Width, .G2_Width, .Date_Taken.Day & "/" & .Date_Taken.Month & "/" & .Date_Taken.Year, .Time_Taken.hours & ":" & .Time_Taken.minutes & ":" & .Time_Taken.seconds))
                           Assert.Equal({1, 2, 0, 1, 0}, {.TransmitSet.tx_Mode, .TransmitSet.rect_mode, .TransmitSet.units, .TransmitSet.damping, .TransmitSet.trigger})
                       End With
                       Assert.Null(InspectionPlans(1).Calibration(0, 0).Velocity)
                       Assert.Equal({"A", "B", "C"}, InspectionPlans(1).XCustomLabels.Label.Take(3))
                       Assert.Equal("", InspectionPlans(1).XCustomLabels.Label(3))
                       Assert.Equal({"TOP", "MID"}, InspectionPlans(1).YCustomLabels.Label.Take(2))
                       Assert.Equal({"P0", "P1", "P2"}, InspectionPlans(1).SequenceText.Select(Function(t) t.TextLabel))
                   Finally
                       Redimention_InspectionPlans()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' A plan written to a file reads back the same, notes and previous readings too: alone as a
    ''' .sip into the slot given, or with another as a .sic, which splits into plans in the next
    ''' free slots. The file starts with its header and each plan with its IP line.
    ''' </summary>
    <Fact>
    Public Sub PlanFiles_WriteThenRead_GiveSamePlans()
        Dim Sip = Path.Combine(Path.GetTempPath(), "transfer_plan.sip")
        Dim Sic = Path.Combine(Path.GetTempPath(), "transfer_plans.sic")
        Ui.Run(Sub()
                   Main.Show()
                   Try
                       FillPlan(1)
                       Read_Inspection_Plan_Line(2, SettingsReply("0", "1", "3", "10002"))
                       Read_Readings_Line(2, Reply("AIZ7", "0|3|7.25|193|0") & RS)
                       Read_PreviousReadings(1, Reply("IPM", "0|0|12.1", "2|1|4.9"))
                       SaveInspectionPlan_to_File(1, Sip)
                       SaveInspectionPlan_to_File(1, Sic)
                       SaveInspectionPlan_to_File(2, Sic)
                       Dim Lines = File.ReadAllLines(Sic)
                       Assert.StartsWith("#LANSARA INSPECTION FILE", Lines(0))
                       Assert.Equal({"IP" & US & "1", "IP" & US & "2"}, Lines.Where(Function(l) l.StartsWith("IP" & US)))
                       OpenInspectionPlan_from_file(5, Sip)
                       Assert.Equal(PlanText(1), PlanText(5))
                       Assert.Equal({12.1, 4.9}, {InspectionPlans(5).PreviousReadings(0, 0).Thickness, InspectionPlans(5).PreviousReadings(1, 2).Thickness})
                       OpenInspectionCollection_from_File(Sic)
                       Assert.Equal({PlanText(1), PlanText(2)}, {PlanText(3), PlanText(4)})
                       Assert.Equal(6, GetNextFreeIPSlot())
                   Finally
                       Redimention_InspectionPlans()
                       File.Delete(Sip)
                       File.Delete(Sic)
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' The instrument's store lists (ANZ, AWZ): a panel needs number, label and a third field, an
    ''' A-log number and label only; other entries are passed over.
    ''' </summary>
    <Fact>
    Public Sub StoreListReplies_MarkOnlyWellFormedEntries()
        Ui.Run(Sub()
                   Main.Show()
                   Try
                       Transfer.ReInitialise_ValidDFDPanels()
                       Transfer.ReInitialise_ValidDFDALogs()
                       Process_Advanced_PanelList("ANZ" & GS & "1" & RS & "WELD A" & RS & "0" & GS & "4" & RS & "PLATE" & RS & "0" & GS & "6" & RS & "TWO FIELDS")
                       Process_Advanced_AlogList("AWZ" & GS & "2" & RS & "WELD2" & GS & "3" & RS & "THREE" & RS & "0")
                       Assert.Equal({True, False, False, True, False, False}, Enumerable.Range(1, 6).Select(Function(i) Transfer.GetValidDFDPanelsState(i)))
                       Assert.Equal({False, True, False}, Enumerable.Range(1, 3).Select(Function(i) Transfer.GetValidDFDALogState(i)))
                   Finally
                       Transfer.ReInitialise_ValidDFDPanels()
                       Transfer.ReInitialise_ValidDFDALogs()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' The slot finders give the first slot from 1 up that holds nothing, and 0 when all are
    ''' taken: plans (both finders), and per PC file A-logs, panels and B-scans.
    ''' </summary>
    <Fact>
    Public Sub FreeSlotFinders_GiveFirstEmptySlotFromOne()
        Ui.Run(Sub()
                   Main.Show()
                   Try
                       InspectionPlans(0).IsValid = True
                       Assert.Equal({1, 1}, {GetNextFreeIPSlot(), GetNextFreeSlot()})
                       InspectionPlans(1).IsValid = True
                       InspectionPlans(3).IsValid = True
                       Assert.Equal({2, 2}, {GetNextFreeIPSlot(), GetNextFreeSlot()})
                       For i = 0 To InspectionPlans.GetUpperBound(0)
                           InspectionPlans(i).IsValid = True
                       Next
                       Assert.Equal({0, 0}, {GetNextFreeIPSlot(), GetNextFreeSlot()})
                       ReInitialise_PCDataFileStruct(1)
                       ReDim PCDataFile(1).DFDBScan(3)
                       PCDataFile(1).Alogs(1).IsValid = True
                       PCDataFile(1).Panels(1).IsValid = True
                       PCDataFile(1).Panels(2).IsValid = True
                       PCDataFile(1).DFDBScan(1).IsValid = True
                       Assert.Equal({2, 3, 2}, {GetNextFreeAlogSlot(1), GetNextFreePanelSlot(1), GetNextFreeBScanSlot(1)})
                       Assert.Equal(1, GetNextFreeAlogSlot(0))
                   Finally
                       Redimention_InspectionPlans()
                       ReInitialise_PCData()
                   End Try
               End Sub)
    End Sub

#End Region

End Class
