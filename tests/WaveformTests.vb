Imports System.Drawing
Imports ZALNOTIX.My

''' <summary>
''' The waveform screen (home page, A-log and Panel View): opening, drawing, saving and grabbing a
''' record, the clipboard copy and the view modes, and the file rules under them. The sample
''' records are in tests/data: alog_dac.dfd (gates A and B on, DAC curve, black screen),
''' panel_tcg.dfd (gates off, TCG curve and AGC, blue screen), alog_avg.dfd (AVG curve, yellow
''' screen).
''' </summary>
Public Class WaveformTests

#Region "Jobs"

    ''' <summary>
    ''' Open File on the Waveforms tab reads the record into PC file 0 and PictureBox1 draws it:
    ''' the waveform, the gates and the DAC curves on the record's colour scheme; the calibration,
    ''' gate, DAC and notes tabs show its values and the tabs of the modes that are off are hidden.
    ''' </summary>
    <Fact>
    Public Sub OpenFile_DrawsRecordAndFillsCalibrationTabs()
        OnWaveform(Sub(Wave)
                       OpenFile(Data("alog_dac.dfd"))
                       Assert.Empty(Ui.Messages)
                       Assert.Equal("100", Wave.Lbl_Range.Text)
                       Assert.Equal("5920", Wave.Lbl_Velocity.Text)
                       Assert.Equal("46", Wave.Lbl_Gain.Text)
                       Assert.Equal("5MHz", Wave.Lbl_Freq.Text)
                       Assert.Equal("Full Rectification", Wave.Lbl_Detect.Text)
                       Assert.Equal("200V", Wave.Lbl_Volts.Text)
                       Assert.Equal({"On", "35", "15", "40"}, {Wave.Lbl_G1_State.Text, Wave.Lbl_G1_Start.Text, Wave.Lbl_G1_Stop.Text, Wave.Lbl_G1_Level.Text})
                       Assert.Equal({"On", "70", "25"}, {Wave.Lbl_G2_State.Text, Wave.Lbl_G2_Start.Text, Wave.Lbl_G2_Level.Text})
                       Assert.Equal("Off", Wave.Lbl_IFT_State.Text)
                       Assert.Equal({"On", "DAC & -6/-12dB", "100"}, {Wave.Lbl_DAC_Mode.Text, Wave.Lbl_DAC_CurveSelect.Text, Wave.Lbl_DAC_Range.Text})
                       Assert.Equal({"WELD1", "J SMITH", "Root crack at 42mm"}, {Wave.Txt_Label.Text, Wave.Txt_OperName.Text, Wave.Txt_Notes1.Text})
                       Assert.True(Wave.TAB_GATES.Visible And Wave.TAB_DAC.Visible)
                       Assert.False(Wave.TAB_TCG.Visible Or Wave.TAB_AVG.Visible Or Wave.TAB_AGC.Visible Or Wave.Tab_API.Visible)

                       ' Scheme 0: black background, SpringGreen trace, white gates and curves.
                       ' Places follow Graphical_Display's layout of a 602 x 472 view port.
                       Dim P = Picture(Wave.PictureBox1)
                       Assert.Equal(Color.Black.ToArgb, P.GetPixel(2, 2).ToArgb)
                       Assert.True(Near(P, 224, 150, Color.SpringGreen), "echo at sample 85")
                       Assert.True(Near(P, 260, 247, Color.White), "gate A at level 40 from 35")
                       Assert.True(Near(P, 368, 261, Color.White), "DAC curve at sample 160")
                   End Sub)
    End Sub

    ''' <summary>
    ''' Save File writes the shown record; opening that file brings the same record back: saving
    ''' it again gives the same text, and the picture and the tabs are the same.
    ''' </summary>
    <Fact>
    Public Sub SaveFile_ThenOpen_GivesSameRecordAndPicture()
        Dim First = Path.Combine(Path.GetTempPath(), "waveform_first.dfd")
        Dim Second = Path.Combine(Path.GetTempPath(), "waveform_second.dfd")
        File.Delete(First)
        File.Delete(Second)
        OnWaveform(Sub(Wave)
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       OpenFile(Data("alog_dac.dfd"))
                       Dim Before = Picture(Wave.PictureBox1)
                       Ui.FileAnswers.Enqueue(First)
                       Main.Btn_FileSave.RaiseClick()
                       Dim Saved = File.ReadAllLines(First)
                       Assert.StartsWith("#LANSARA FILE - PrireTro - Version ", Saved(0))
                       Assert.Contains("RG,100", Saved)
                       Assert.Contains("NL,WELD1", Saved)

                       DataStructures.ReInitialise_PCDataFileStruct(0, 4)
                       OpenFile(First)
                       Assert.Empty(Ui.Messages)
                       Assert.True(SamePicture(Before, Picture(Wave.PictureBox1)))
                       Assert.Equal({"100", "35", "DAC & -6/-12dB", "WELD1"}, {Wave.Lbl_Range.Text, Wave.Lbl_G1_Start.Text, Wave.Lbl_DAC_CurveSelect.Text, Wave.Txt_Label.Text})
                       Ui.FileAnswers.Enqueue(Second)
                       Main.Btn_FileSave.RaiseClick()
                       Assert.Equal(Saved, File.ReadAllLines(Second))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Right-click on the picture opens the clipboard menu; its item puts the picture on the
    ''' clipboard and says so.
    ''' </summary>
    <Fact>
    Public Sub RightClickPicture_CopyToClipboard_PutsPictureOnClipboard()
        OnWaveform(Sub(Wave)
                       OpenFile(Data("alog_dac.dfd"))
                       Clipboard.SetText("before")
                       Assert.False(Clipboard.ContainsImage())
                       Raise(Wave.PictureBox1, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 300, 200, 0))
                       Assert.True(Wave.Ctx_Clipboard.Visible)
                       Wave.CtxMenu_ClipboardAlog.PerformClick()
                       Assert.Equal("AScan Copied to Clipboard", Ui.Messages.Last)
                       ' Mono hands back no image from its own X clipboard: that an image is there is what
                       ' can be seen.
                       Assert.True(Clipboard.ContainsImage())
                       Wave.Ctx_Clipboard.Close()
                   End Sub)
    End Sub

    ''' <summary>
    ''' The view mode combo of the Waveforms tab: Quad View shows four view ports in a grid and a
    ''' click marks the port clicked; Active View shows four thumbnails beside the large fifth
    ''' port; Superimposed is the single large port again, where a click marks nothing.
    ''' </summary>
    <Fact>
    Public Sub ViewModeCombo_ArrangesViewPorts()
        OnWaveform(Sub(Wave)
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       OpenFile(Data("alog_dac.dfd"))
                       ChooseView(Main.CmbItem_Quad)
                       Assert.True(Wave.Pic_ViewPort2.Visible And Wave.Pic_ViewPort3.Visible And Wave.Pic_ViewPort4.Visible)
                       Assert.False(Wave.Pic_ViewPort5.Visible)
                       Assert.Equal(New Rectangle(225, 0, 301, 236), Wave.PictureBox1.Bounds)
                       Assert.Equal(New Rectangle(529, 239, 301, 236), Wave.Pic_ViewPort4.Bounds)
                       Assert.True(Wave.Lbl_ActiveText.Visible)
                       Raise(Wave.Pic_ViewPort3, "OnClick", EventArgs.Empty)
                       Assert.Equal(Wave.Pic_ViewPort3.Location, Wave.Lbl_ActiveText.Location)
                       ' Every view port draws the shown record.
                       Assert.True(Near(Picture(Wave.Pic_ViewPort3), 112, 75, Color.SpringGreen))

                       ChooseView(Main.Cmb_ItemActiveView)
                       Assert.Equal(New Rectangle(225, 0, 602, 472), Wave.Pic_ViewPort5.Bounds)
                       Assert.True(Wave.Pic_ViewPort5.Visible)
                       Assert.Equal(New Rectangle(836, 0, 150, 118), Wave.PictureBox1.Bounds)
                       Assert.Equal(New Rectangle(836, 369, 150, 118), Wave.Pic_ViewPort4.Bounds)
                       Assert.Equal(Wave.PictureBox1.Location, Wave.Lbl_ActiveText.Location)
                       Raise(Wave.Pic_ViewPort2, "OnClick", EventArgs.Empty)
                       Assert.Equal(Wave.Pic_ViewPort2.Location, Wave.Lbl_ActiveText.Location)

                       ChooseView(Main.CmbItem_Super)
                       Assert.False(Wave.Pic_ViewPort2.Visible Or Wave.Pic_ViewPort3.Visible Or Wave.Pic_ViewPort4.Visible Or Wave.Pic_ViewPort5.Visible)
                       Assert.Equal(New Rectangle(225, 0, 602, 472), Wave.PictureBox1.Bounds)
                       Assert.False(Wave.Lbl_ActiveText.Visible)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Download on the waveform screen, enabled while connected: Cancel on the question leaves
    ''' the shown record and sends nothing; OK reads the instrument's current settings and
    ''' waveform (ARM, the reads of Get_Alog with AWT, ALM) into the record that is drawn.
    ''' </summary>
    <Fact>
    Public Sub Download_GrabsInstrumentSettingsAndWaveform()
        Dim Settings = InstrumentSettings()
        Try
            Instrument.Connect("plan")
            Ui.Run(Sub()
                       Dim Wave = ShowWaveform()
                       OpenFile(Data("alog_dac.dfd"))
                       Assert.True(Wave.Btn_Download.Enabled)
                       Dim Sent = Instrument.Log().Length

                       Ui.MessageAnswer = DialogResult.Cancel
                       Wave.Btn_Download.PerformClick()
                       Assert.Equal(ZALNOTIX.My.Resources.RS_ConfirmGrab, Ui.Messages.Last)
                       Assert.Equal(Sent, Instrument.Log().Length)
                       Assert.Equal("WELD1", DataStructures.PCDataFile(0).Alogs(1).Notes.Label.Value)

                       Ui.MessageAnswer = DialogResult.OK
                       Wave.Btn_Download.PerformClick()
                       Dim Grabbed = DataStructures.PCDataFile(0).Alogs(1)
                       Assert.True(Grabbed.IsValid)
                       Assert.Equal("Current Settings", DataStructures.PCDataFile(0).Filename)
                       Dim Wave255 = Settings("AWT").Split(","c)
                       For i = 0 To 254
                           Assert.Equal(Wave255(2 * i), Grabbed.ALog.minVals(i).Value)
                       Next
                       Assert.Equal(Settings("RG"), Wave.Lbl_Range.Text)
                       Assert.Equal(Settings("VL"), Wave.Lbl_Velocity.Text)
                       Assert.Equal(Settings("SA"), Wave.Lbl_G1_Start.Text)
                       Assert.Equal("200V", Wave.Lbl_Volts.Text)
                       Assert.Equal("", Wave.Txt_Label.Text)
                       ' Scheme 1 of the instrument: white background.
                       Assert.Equal(Color.White.ToArgb, Picture(Wave.PictureBox1).GetPixel(2, 2).ToArgb)
                       Dim Log = Instrument.Log().Substring(Sent)
                       Assert.True(Log.IndexOf("ARM") < Log.IndexOf("AWT") And Log.IndexOf("AWT") < Log.LastIndexOf("ALM"), Log)
                   End Sub)
        Finally
            Ui.MessageAnswer = DialogResult.OK
            Instrument.Disconnect()
            Ui.Run(Sub() DataStructures.ReInitialise_PCDataFileStruct(0, 4))
        End Try
    End Sub

#End Region

#Region "Rules"

    ''' <summary>
    ''' A file that is neither .dfd nor .dfl is refused with RS_Unknown_File_Format and the shown
    ''' record stays.
    ''' </summary>
    <Fact>
    Public Sub OpenFile_NotDfdOrDfl_SaysUnknownFormat()
        OnWaveform(Sub(Wave)
                       OpenFile(Data("alog_dac.dfd"))
                       OpenFile(Reflection.Assembly.GetExecutingAssembly().Location)
                       Assert.Equal(ZALNOTIX.My.Resources.RS_Unknown_File_Format, Ui.Messages.Single)
                       Assert.Equal("WELD1", DataStructures.PCDataFile(0).Alogs(1).Notes.Label.Value)
                   End Sub)
    End Sub

    ''' <summary>
    ''' The other records load with their modes: panel_tcg.dfd (a PS record) shows the TCG line
    ''' and the TCG and AGC tabs, no gates and no DAC, on the blue scheme; alog_avg.dfd shows the
    ''' AVG curve and tab on the yellow scheme.
    ''' </summary>
    <Fact>
    Public Sub OpenFile_TcgAndAvgRecords_DrawTheirCurvesAndShowTheirTabs()
        OnWaveform(Sub(Wave)
                       OpenFile(Data("panel_tcg.dfd"))
                       Assert.True(Wave.TAB_TCG.Visible And Wave.TAB_AGC.Visible)
                       Assert.False(Wave.TAB_DAC.Visible Or Wave.TAB_GATES.Visible Or Wave.TAB_AVG.Visible)
                       Assert.Equal({"On", "50", "40", "80%"}, {Wave.Lbl_TCG_Mode.Text, Wave.Lbl_TCGRange.Text, Wave.Lbl_TCGRefGain.Text, Wave.Lbl_AGC_Height.Text})
                       Dim P = Picture(Wave.PictureBox1)
                       Assert.Equal(Color.LightBlue.ToArgb, P.GetPixel(2, 2).ToArgb)
                       Assert.True(Near(P, 300, 92, Color.DarkSlateBlue), "TCG line at 40%")

                       OpenFile(Data("alog_avg.dfd"))
                       Assert.True(Wave.TAB_AVG.Visible And Wave.TAB_GATES.Visible)
                       Assert.False(Wave.TAB_TCG.Visible Or Wave.TAB_DAC.Visible)
                       Assert.Equal({"On", "Side drilled hole", "3", "3250"}, {Wave.Lbl_AVGMode.Text, Wave.Lbl_AVGRefType.Text, Wave.Lbl_AVGRefSize.Text, Wave.Lbl_AVGTBVel.Text})
                       P = Picture(Wave.PictureBox1)
                       Assert.Equal(Color.Black.ToArgb, P.GetPixel(2, 2).ToArgb)
                       Assert.True(Near(P, 388, 319, Color.Yellow), "AVG curve at sample 170")
                       Assert.Empty(Ui.Messages)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Every calibration tab a record shows is reached by clicks on the tab strip at the screen's
    ''' size: on its header, once the navigation box at the strip's right end has brought it in.
    ''' </summary>
    <Fact>
    Public Sub CalibrationTabs_EachReachedByClicksOnTheStrip()
        OnWaveform(Sub(Wave)
                       OpenFile(Data("alog_dac.dfd"))
                       Dim Tabs = Wave.Tab_CalibrationData
                       Dim Strip = Tabs.Controls(0)
                       Dim Shown = Tabs.Tabs.Where(Function(t) t.Visible).Select(Function(t) t.Text).ToList
                       Dim Reached As New List(Of String)
                       Dim Press = Sub(X As Integer) Raise(Strip, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, X, 12, 0))
                       For Each Turn In Shown
                           For X = 2 To Strip.Width - 40 Step 6
                               Press(X)
                               Dim Tab = Tabs.Tabs(Tabs.SelectedTabIndex)
                               If Tab.AttachedControl.Visible And Not Reached.Contains(Tab.Text) Then Reached.Add(Tab.Text)
                           Next
                           Press(Strip.Width - 4)
                       Next
                       Assert.Equal(Shown, Reached)
                   End Sub)
    End Sub

    ''' <summary>
    ''' TranslateLine: AS and PS both start an A-log record in the next free slot, BS a B-scan;
    ''' lines before the first start are dropped; an empty value reads as 0 except for the note
    ''' tags; UU keeps its commas; SGE is a tag; unknown tags are skipped. A non-numeric MF stops
    ''' the read with error 3008 and the line's index.
    ''' </summary>
    <Fact>
    Public Sub ReadDatafromFile_RecordStartsAndValueTags()
        Ui.Run(Sub()
                   Try
                       Ui.Messages.Clear()
                       DataStructures.ReadDatafromFile(Data("records.dfd"))
                       Dim File0 = DataStructures.PCDataFile(0)
                       Assert.Equal({"1", "100", "0", "", "1,0,1,1", "80"}, {File0.Alogs(1).PanelID.Value, File0.Alogs(1).CAL.Range.Value, File0.Alogs(1).CAL.Gain.Value, File0.Alogs(1).Notes.Label.Value, File0.Alogs(1).UserSettings.UserKeys.Value, File0.Alogs(1).AGC.height.Value})
                       Assert.Equal("SITESCAN D-20 40518", File0.Alogs(1).Serial.Value)
                       Assert.Equal({"2", "50"}, {File0.Alogs(2).PanelID.Value, File0.Alogs(2).CAL.Range.Value})
                       Assert.False(File0.Alogs(3).IsValid)
                       Assert.DoesNotContain(File0.Panels, Function(p) p.IsValid)
                       Assert.True(File0.DFDBScan(1).IsValid)
                       Assert.Equal({"25", "2", "5,6,"}, {File0.DFDBScan(1).CAL.Range.Value, CStr(File0.DFDBScan(1).BScanData.BarWidth), File0.DFDBScan(1).BScanData.WaveData})
                       Assert.Empty(Ui.Messages)

                       DataStructures.ReadDatafromFile(Data("bad_mf.dfd"))
                       Assert.EndsWith("3008 - Error Reading File Data 3", Ui.Messages.Single)
                       Assert.Equal("100", DataStructures.PCDataFile(0).Alogs(1).CAL.Range.Value)
                   Finally
                       Ui.Messages.Clear()
                       DataStructures.ReInitialise_PCDataFileStruct(0, 4)
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Curve lines keep to their arrays: RP and YP store at most 10 points (CurveX(10)) and only
    ''' whole pairs, DC and AC at most 252 pairs, YC at most 255 values; YM after YP leaves the
    ''' TCG curve invalid.
    ''' </summary>
    <Fact>
    Public Sub ReadDatafromFile_CurveLinesKeepToTheirLimits()
        Ui.Run(Sub()
                   Try
                       Ui.Messages.Clear()
                       DataStructures.ReadDatafromFile(Data("limits.dfd"))
                       Assert.Empty(Ui.Messages)
                       Dim R = DataStructures.PCDataFile(0).Alogs(1)
                       Assert.True(R.DAC.ValidDAC)
                       Assert.Equal({"10", "110"}, {R.DAC.CurvesPoints.CurveX(10), R.DAC.CurvesPoints.CurveY(10)})
                       Assert.Equal({"251", "551"}, {R.DAC.DacCurveImage.minVals(251).Value, R.DAC.DacCurveImage.maxVals(251).Value})
                       Assert.Null(R.DAC.DacCurveImage.minVals(252).Value)
                       Assert.Equal({"251", "851"}, {R.AVG.AvgCurveImage.minVals(251).Value, R.AVG.AvgCurveImage.maxVals(251).Value})
                       Assert.Null(R.AVG.AvgCurveImage.minVals(252).Value)
                       Assert.True(R.TCG.ValidTCG)
                       Assert.Equal({"10", "20", Nothing}, {R.TCG.CurvesPoints.CurveX(1), R.TCG.CurvesPoints.CurveY(1), R.TCG.CurvesPoints.CurveX(2)})
                       Assert.Equal(254, R.TCG.TCGCurveImage.Values(254))
                       Assert.Equal(0, R.TCG.TCGCurveImage.Values(255))
                       Dim R2 = DataStructures.PCDataFile(0).Alogs(2)
                       Assert.Equal({"3", "4"}, {R2.TCG.CurvesPoints.CurveX(2), R2.TCG.CurvesPoints.CurveY(2)})
                       Assert.False(R2.TCG.ValidTCG)
                   Finally
                       DataStructures.ReInitialise_PCDataFileStruct(0, 4)
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' SaveToTextFile appends: the header only starts a new file, StoreType 1 writes AS and the
    ''' A-log's date, StoreType 0 PS and no date; reading the file back gives both records.
    ''' </summary>
    <Fact>
    Public Sub SaveToTextFile_AppendsRecordsUnderOneHeader_ReadBack()
        Dim Target = Path.Combine(Path.GetTempPath(), "waveform_two.dfd")
        Ui.Run(Sub()
                   Try
                       File.Delete(Target)
                       DataStructures.ReadDatafromFile(Data("alog_dac.dfd"))
                       Dim Dac = DataStructures.PCDataFile(0).Alogs(1)
                       DataStructures.ReadDatafromFile(Data("panel_tcg.dfd"))
                       Dim Tcg = DataStructures.PCDataFile(0).Alogs(1)
                       DataStructures.SaveToTextFile(Dac, 1, Target)
                       DataStructures.SaveToTextFile(Tcg, 0, Target)
                       Dim Lines = File.ReadAllLines(Target)
                       Assert.Single(Lines, Function(l) l.StartsWith("#"))
                       Assert.Equal({"AS,1", "TS,12/03/2024 10:22:00"}, Lines.Skip(1).Take(2).ToArray())
                       Assert.Single(Lines, Function(l) l.StartsWith("PS,"))
                       Assert.Single(Lines, Function(l) l.StartsWith("TS,"))

                       DataStructures.ReadDatafromFile(Target)
                       Dim Back = DataStructures.PCDataFile(0).Alogs
                       Assert.Equal({"12/03/2024 10:22:00", "100", "2", "WELD1"}, {Back(1).AlogDate.Value, Back(1).CAL.Range.Value, Back(1).DAC.mode.Value, Back(1).Notes.Label.Value})
                       Assert.Equal({"50", "2", "220", "PANEL2"}, {Back(2).CAL.Range.Value, Back(2).TCG.mode.Value, Back(2).TCG.CurvesPoints.CurveX(3), Back(2).Notes.Label.Value})
                       Assert.Equal(Dac.ALog.maxVals(85).Value, Back(1).ALog.maxVals(85).Value)
                   Finally
                       File.Delete(Target)
                       DataStructures.ReInitialise_PCDataFileStruct(0, 4)
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' GD_GetColor turns the colour scheme names into the colours drawn: Green is SpringGreen,
    ''' Blue is LightBlue, a name it does not know gives Color.Empty.
    ''' </summary>
    <Fact>
    Public Sub GD_GetColor_MapsSchemeNames()
        Assert.Equal(Color.SpringGreen, Graphical_Display.GD_GetColor("Green"))
        Assert.Equal(Color.LightBlue, Graphical_Display.GD_GetColor("Blue"))
        Assert.Equal(Color.Yellow, Graphical_Display.GD_GetColor("Yellow"))
        Assert.Equal(Color.Empty, Graphical_Display.GD_GetColor("Purple"))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A file of tests/data: the test assembly sits in tests/bin/Debug/net48.</summary>
    Friend Shared Function Data(ByVal Name As String) As String
        Dim Here = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        Return Path.GetFullPath(Path.Combine(Here, "..", "..", "..", "data", Name))
    End Function

    ''' <summary>The program's start, then the home page's A-log and Panel View button.</summary>
    Private Shared Function ShowWaveform() As Frm_PrireTroWaveform
        Ui.Messages.Clear()
        MyProject.Forms.Frm_MainContainer.Show()
        MyProject.Forms.Frm_PrireTroHomePage.Btn_APB_View.PerformClick()
        Return MyProject.Forms.Frm_PrireTroWaveform
    End Function

    ''' <summary>On the UI thread, Job with the waveform screen shown (ShowWaveform); then GoHome.</summary>
    Private Shared Sub OnWaveform(ByVal Job As Action(Of Frm_PrireTroWaveform))
        Ui.Run(Sub()
                   Try
                       Job(ShowWaveform())
                   Finally
                       GoHome()
                   End Try
               End Sub)
    End Sub

    ''' <summary>Open File on the Waveforms tab, the dialog answered with FileName.</summary>
    Private Shared Sub OpenFile(ByVal FileName As String)
        Ui.FileAnswers.Enqueue(FileName)
        MyProject.Forms.Frm_MainContainer.Btn_FileOpen.RaiseClick()
    End Sub

    ''' <summary>Picks Item in the Waveforms tab's view mode combo.</summary>
    Private Shared Sub ChooseView(ByVal Item As Object)
        Dim Combo = MyProject.Forms.Frm_MainContainer.Cmb_ViewMode
        Combo.SelectedIndex = Combo.Items.IndexOf(Item)
    End Sub

    ''' <summary>Clears PC file 0, puts the view mode combo back and goes back to the home page.</summary>
    Friend Shared Sub GoHome()
        DataStructures.ReInitialise_PCDataFileStruct(0, 4)
        MyProject.Forms.Frm_MainContainer.Cmb_ViewMode.SelectedIndex = -1
        MyProject.Forms.Frm_MainContainer.Btn_WaveformHome.RaiseClick()
    End Sub

    ''' <summary>What the view port shows: its Paint drawn into a bitmap.</summary>
    Private Shared Function Picture(ByVal Port As PictureBox) As Bitmap
        Dim B As New Bitmap(Port.Width, Port.Height)
        Port.DrawToBitmap(B, New Rectangle(0, 0, B.Width, B.Height))
        Return B
    End Function

    ''' <summary>True when a pixel of colour C lies within 3 pixels of (X, Y).</summary>
    Private Shared Function Near(ByVal B As Bitmap, ByVal X As Integer, ByVal Y As Integer, ByVal C As Color) As Boolean
        For dx = -3 To 3
            For dy = -3 To 3
                If B.GetPixel(X + dx, Y + dy).ToArgb = C.ToArgb Then Return True
            Next
        Next
        Return False
    End Function

    Private Shared Function SamePicture(ByVal A As Bitmap, ByVal B As Bitmap) As Boolean
        If A.Size <> B.Size Then Return False
        For x = 0 To A.Width - 1
            For y = 0 To A.Height - 1
                If A.GetPixel(x, y).ToArgb <> B.GetPixel(x, y).ToArgb Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>The stand-in instrument's working set, KEY=value lines of its settings.txt.</summary>
    Private Shared Function InstrumentSettings() As Dictionary(Of String, String)
        Dim Settings As New Dictionary(Of String, String)
        For Each Line In File.ReadAllLines(Path.Combine(Instrument.StubsFolder(), "Instrument", "data", "settings.txt"))
            If Line.Contains("=") And Not Line.StartsWith("#") Then Settings(Line.Split("="c)(0)) = Line.Substring(Line.IndexOf("=") + 1)
        Next
        Return Settings
    End Function

#End Region

End Class
