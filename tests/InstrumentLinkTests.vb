Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading
Imports ZALNOTIX.My

''' <summary>
''' The instrument link against the stand-in instrument: connect, disconnect, licence key entry,
''' exit, device removal and the serial trace, then the rules they rest on (write_com's replies,
''' the model type, the memory lists read at connect).
''' </summary>
Public Class InstrumentLinkTests

    ''' <summary>
    ''' Connect: the dialog lists the ports that open on a mouse down; Connect opens the chosen
    ''' one (the link is moved to COM30, past the scan's last port COM20, so only the chosen entry
    ''' reaches it); the home page shows model, serial and software and the buttons of a type 4 unit.
    ''' </summary>
    <Fact>
    Public Sub Connect_ChosenPort_HomePageShowsModelSerialSoftware()
        Dim Listed As String = Nothing
        Dim Before = Ui.Messages.Count
        Try
            Instrument.Start("plan")
            File.Move("COM3", "COM30")
            Ui.Run(Sub()
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       Main.Show()
                       Dim Home = MyProject.Forms.Frm_PrireTroHomePage
                       Ui.WhenShown(Of Dlg_ConnectionDialog)(Sub(d)
                                                                  MouseDown(d.Cmb_CommPort)
                                                                  Listed = String.Join(";", d.Cmb_CommPort.Items.Cast(Of String))
                                                                  d.Cmb_CommPort.SelectedItem = "COMM 30"
                                                                  d.Btn_Connect.PerformClick()
                                                              End Sub)
                       Home.Btn_ConnectDFD.PerformClick()
                       Assert.Equal("COMM 30", Listed)
                       Assert.True(Main.Get_DFDConnected_State())
                       Assert.Equal("Disconnect", Home.Btn_ConnectDFD.Text)
                       Assert.Equal("SITESCAN D-20", Home.Lbl_ConnectedModel.Text)
                       Assert.Equal("40518", Home.Lbl_ConnectedSerial.Text)
                       Assert.Equal("V3.16", Home.Lbl_ConnectedSoftware.Text)
                       Assert.True(Home.Btn_InspectTransfer.Visible)
                       Assert.True(Home.Btn_DSeriesLicence.Visible)
                       Assert.True(Home.Btn_Off_Thickness.Enabled)
                   End Sub)
            Assert.Equal(Before, Ui.Messages.Count)
        Finally
            Instrument.Disconnect()
            File.Delete("COM30")
        End Try
    End Sub

    ''' <summary>With no port chosen, Connect scans the ports and finds the instrument on COM3.</summary>
    <Fact>
    Public Sub Connect_NoPortChosen_FindsInstrumentByScanning()
        Try
            Instrument.Start("numeric")
            Ui.Run(Sub()
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       Main.Show()
                       Ui.WhenShown(Of Dlg_ConnectionDialog)(Sub(d) d.Btn_Connect.PerformClick())
                       MyProject.Forms.Frm_PrireTroHomePage.Btn_ConnectDFD.PerformClick()
                       Assert.True(Main.Get_DFDConnected_State())
                       Assert.Equal("MASTERSCAN 380", MyProject.Forms.Frm_PrireTroHomePage.Lbl_ConnectedModel.Text)
                   End Sub)
        Finally
            Instrument.Disconnect()
        End Try
    End Sub

    ''' <summary>A model the program does not know shows RS_DevceNoSupported; no memory list is read.</summary>
    <Fact>
    Public Sub Connect_UnsupportedModel_ShowsNotSupported()
        Try
            Instrument.Connect("unsupported")
            Ui.Run(Sub()
                       Dim Home = MyProject.Forms.Frm_PrireTroHomePage
                       Assert.Equal(ZALNOTIX.My.Resources.RS_DevceNoSupported, Ui.Messages.Last)
                       Assert.Equal("0", CStr(Ref_Info_DFD.Modeltype))
                       Assert.Equal("Connect", Home.Btn_ConnectDFD.Text)
                       Assert.Equal("", Home.Lbl_ConnectedModel.Text)
                   End Sub)
            Assert.DoesNotContain("AIZ11", Instrument.Log())
        Finally
            Instrument.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' Disconnect: the same button sends ALM and closes the port (write_com then sends nothing);
    ''' the home page returns to its unconnected state.
    ''' </summary>
    <Fact>
    Public Sub Disconnect_SendsALMAndHomePageReturnsToUnconnected()
        Try
            Instrument.Connect("plan")
            Ui.Run(Sub()
                       Dim Home = MyProject.Forms.Frm_PrireTroHomePage
                       Home.Btn_ConnectDFD.PerformClick()
                       Assert.False(MyProject.Forms.Frm_MainContainer.Get_DFDConnected_State())
                       Assert.Equal("Connect", Home.Btn_ConnectDFD.Text)
                       Assert.Equal("", Home.Lbl_ConnectedModel.Text & Home.Lbl_ConnectedSerial.Text & Home.Lbl_ConnectedSoftware.Text)
                       Assert.False(Home.Btn_InspectTransfer.Visible)
                       Assert.False(Home.Grp_Maintaince.Visible)
                       Assert.False(Home.Btn_Off_Thickness.Enabled)
                       Assert.Null(write_com("ARM"))
                   End Sub)
            Assert.Matches("ALM  ->  <ACK>\s*$", Instrument.Log())
        Finally
            Instrument.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' Licence key: the home page's D-Series button and the Settings tab's button show the entry
    ''' screen; the key goes out with WZE and the refusal is shown; Close returns home. Before any
    ''' connect (no serial port yet, as at the program's start) OK shows the refusal too.
    ''' </summary>
    <Fact>
    Public Sub LicenceKey_SentAndRefused_CloseReturnsHome()
        Try
            GetType(comms_module).GetProperty("RS232_SerialPort", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
            Ui.Run(Sub()
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       Main.Show()
                       Ui.Messages.Clear()
                       Main.Btn_LicenceKeyEntry.RaiseClick()
                       MyProject.Forms.Frm_LicenceEntry.Txt_Licencekey.Text = "7F3A-91C2"
                       MyProject.Forms.Frm_LicenceEntry.OK_Button.PerformClick()
                       Assert.Equal({"Error Licence :- 7F3A-91C2 Not Accepted"}, Ui.Messages)
                       Main.Btn_CloseLiceneKey.RaiseClick()
                   End Sub)
            Instrument.Connect("plan")
            Ui.Run(Sub()
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       Dim Home = MyProject.Forms.Frm_PrireTroHomePage
                       Dim Entry = MyProject.Forms.Frm_LicenceEntry
                       Home.Btn_DSeriesLicence.PerformClick()
                       Assert.True(Entry.Visible)
                       Assert.True(Main.Btn_CloseLiceneKey.Visible)
                       Main.Btn_CloseLiceneKey.RaiseClick()
                       Assert.True(Home.Visible)
                       Assert.False(Entry.Visible)
                       Assert.False(Main.Btn_CloseLiceneKey.Visible)
                       Main.Btn_LicenceKeyEntry.RaiseClick()
                       Entry.Txt_Licencekey.Text = "7F3A-91C2"
                       Entry.OK_Button.PerformClick()
                       Assert.Equal("Error Licence :- 7F3A-91C2 Not Accepted", Ui.Messages.Last)
                       Main.Btn_CloseLiceneKey.RaiseClick()
                       Assert.True(Home.Visible)
                   End Sub)
            Assert.Contains("WZE7F3A-91C2  ->  <NAK>", Instrument.Log())
        Finally
            Instrument.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' Exit: the application menu's Exit releases the instrument (ALM) and ends the program.
    ''' Application.Exit would end the message loop these tests run on, so the real program runs in
    ''' a process of its own (stubs/run-with-instrument.sh) on a display of its own, and xdotool
    ''' clicks as the user does: Connect, the dialog's Connect (scanning finds COM3), then the
    ''' Menu tab and its last item, Exit.
    ''' </summary>
    <Fact>
    Public Sub Exit_FromMenu_ReleasesInstrumentAndEndsProgram()
        Dim Folder = Path.GetFullPath("exit-run")
        Dim LogFile = Path.Combine(Folder, "instrument.log")
        Directory.CreateDirectory(Folder)
        File.Delete(LogFile)
        Dim Screen = Launch("Xvfb", "-displayfd 1 -screen 0 1280x1024x24 -nolisten tcp", Nothing, True)
        Dim Display = ":" & Screen.StandardOutput.ReadLine()
        Dim Program = Launch("setsid", "bash " & Path.Combine(Instrument.StubsFolder(), "run-with-instrument.sh") & " plan", Display, False, Folder)
        Try
            Dim Home = WaitWindows(Display, "Connect", 1)(0)
            Xdotool(Display, "mousemove --window " & Home & " 50 50 click 1")
            Dim Dialog = WaitWindows(Display, "Connect", 2).First(Function(w) w <> Home)
            Xdotool(Display, "mousemove --window " & Dialog & " 50 50 click 1")
            Dim Until = Now.AddSeconds(60)
            Do Until (File.Exists(LogFile) AndAlso File.ReadAllText(LogFile).Contains("AIZ11")) OrElse Now > Until
                Thread.Sleep(200)
            Loop
            Dim Ribbon = WaitWindows(Display, "Ribbon", 1)(0)
            Xdotool(Display, "mousemove --window " & Ribbon & " 30 13 click 1")
            Thread.Sleep(1000)
            Xdotool(Display, "mousemove --window " & Ribbon & " 58 104 click 1")
            Assert.True(Program.WaitForExit(30000), "the program did not end")
            Dim Log = File.ReadAllText(LogFile)
            Assert.Contains("AIZ11", Log)
            Assert.Matches("ALM  ->  <ACK>\s*$", Log)
        Finally
            If Not Program.HasExited Then Process.Start("kill", "-- -" & Program.Id).WaitForExit()
            Screen.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' Device removal: Removed for a device without "#FALCON#" in its name changes nothing; with
    ''' it (in any case) the connected flag is cleared and the home page's connect handler runs,
    ''' which then shows the connection dialog (answered with Cancel).
    ''' </summary>
    <Fact>
    Public Sub DeviceRemoved_FalconName_ClearsConnectionAndShowsConnectDialog()
        Dim Shown As Boolean = False
        Try
            Instrument.Connect("numeric")
            Ui.Run(Sub()
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       Dim Notification = CType(GetType(Frm_MainContainer).GetProperty("m_DeviceNotification", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Main), VillaSoft.Framework.DeviceNotification.VSDeviceNotification)
                       Notification.RaiseRemoved("\\?\USB#VID_0403&PID_6001#A6008xQ#{a5dcbf10-6530-11d2-901f-00c04fb951ed}")
                       Assert.True(Main.Get_DFDConnected_State())
                       Ui.WhenShown(Of Dlg_ConnectionDialog)(Sub(d)
                                                                  Shown = True
                                                                  d.Cancel_Button.PerformClick()
                                                              End Sub)
                       Notification.RaiseRemoved("\\?\USB#VID_0403&PID_6001#Falcon#{a5dcbf10-6530-11d2-901f-00c04fb951ed}")
                       Assert.True(Shown)
                       Assert.False(Main.Get_DFDConnected_State())
                   End Sub)
        Finally
            ' The handler leaves the port open and the home page showing the unit: the flag is set
            ' again so that the home page's button disconnects.
            Ui.Run(Sub()
                       If MyProject.Forms.Frm_PrireTroHomePage.Btn_ConnectDFD.Text = "Disconnect" Then MyProject.Forms.Frm_MainContainer.Set_DFDConnected_State(True)
                   End Sub)
            Instrument.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' Keep Trace: checking it empties SerialCommunication.log; while checked write_com writes
    ''' each command and its reply there; unchecked it writes nothing (the disconnect's ALM).
    ''' </summary>
    <Fact>
    Public Sub KeepTrace_WhileChecked_LogsCommandsAndReplies()
        Const Trace As String = "SerialCommunication.log"
        Try
            File.WriteAllText(Trace, "old trace")
            Ui.Run(Sub()
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       Main.Show()
                       Main.Btn_KeepTrace.Checked = True
                   End Sub)
            Assert.Equal(" ", File.ReadAllText(Trace))
            Instrument.Connect("plan")
            Ui.Run(Sub() MyProject.Forms.Frm_MainContainer.Btn_KeepTrace.Checked = False)
            Instrument.Disconnect()
            Dim Text = File.ReadAllText(Trace)
            Assert.Contains("Write to DFD: AMD", Text)
            Assert.Contains("return: SITESCAN D-20 40518", Text)
            Assert.DoesNotContain("ALM", Text)
        Finally
            Ui.Run(Sub() MyProject.Forms.Frm_MainContainer.Btn_KeepTrace.Checked = False)
            Instrument.Disconnect()
            File.Delete(Trace)
        End Try
    End Sub

    ''' <summary>
    ''' write_com: a lone ACK, NAK or BEL ends the read as that word; a text reply ends at CR and
    ''' loses an echo up to its first comma at position 3 or later, so commas inside the value stay;
    ''' WHOLE_STRING keeps the echo; a comma at position 2 is no echo (a thickness line stays whole).
    ''' </summary>
    <Fact>
    Public Sub WriteCom_ReplyWordsAndEchoCut()
        Dim Range = Sections("settings.txt")(0)("RG")
        Dim FirstReading = File.ReadAllLines(DataFile("thickness.txt")).SkipWhile(Function(l) l <> "[0]").ElementAt(1)
        Try
            Instrument.Connect("plan")
            Ui.Run(Sub()
                       Assert.Equal("ACK", write_com("ARM"))
                       Assert.Equal("NAK", write_com("WZE", "0000"))
                       Assert.Equal("BEL", write_com("AXQ"))
                       Assert.Equal(Range, write_com("RRG"))
                       Assert.Equal("RG," & Range, write_com("RRG", , False, False, 0, True))
                       Assert.Equal("ACK", write_com("WQQ", "1,5"))
                       Assert.Equal("1,5", write_com("RQQ"))
                       Assert.Equal(FirstReading, write_com("ATT2"))
                   End Sub)
        Finally
            Instrument.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' Each identity gives its model type (AMD's model, AMF's version below or above 2.99, AMX's
    ''' licences) and the home page's buttons follow it; the memory lists the program then holds
    ''' are the stand-in's stores: by AWZ/ANZ with their labels from type 4, by AWL/APL below,
    ''' and the inspection plans by AIZ11 with their names.
    ''' </summary>
    <Theory>
    <InlineData("numeric", 1)>
    <InlineData("kestrel", 2)>
    <InlineData("plan", 4)>
    Public Sub Connect_EachIdentity_ModelTypeAndMemoryLists(ByVal Identity As String, ByVal ModelType As Integer)
        Dim Advanced = ModelType >= 4
        Dim Panels = String.Join(";", Sections("panels.txt").Where(Function(s) s.Key > 0).Select(Function(s) s.Key & "=" & If(Advanced, s.Value("NL"), "Panel " & s.Key)))
        Dim Alogs = String.Join(";", Sections("alogs.txt").Where(Function(s) s.Key > 0).Select(Function(s) s.Key & "=" & If(Advanced, s.Value("NL"), "Alog " & s.Key)))
        Dim Plans = String.Join(";", Sections("plans.txt").Where(Function(s) s.Key > 0).Select(Function(s) s.Key & "=" & s.Value("LocationID")))
        Try
            Ui.Run(Sub()
                       MyProject.Forms.Frm_MainContainer.Show()
                       Instrument.Connect(Identity)
                       Assert.Equal(CStr(ModelType), CStr(Ref_Info_DFD.Modeltype))
                       Assert.Equal(Advanced, MyProject.Forms.Frm_PrireTroHomePage.Btn_InspectTransfer.Visible)
                       Assert.Equal(Advanced, MyProject.Forms.Frm_PrireTroHomePage.Grp_Maintaince.Visible)
                       Assert.Equal(Panels, Held("ValidDFDPanels", "Label"))
                       Assert.Equal(Alogs, Held("ValidDFDALogs", "Label"))
                       Assert.Equal(Plans, Held("ValidDFDInsplan", "PlanName"))
                   End Sub)
        Finally
            Instrument.Disconnect()
        End Try
    End Sub

#Region "Helpers"

    Private Shared Sub MouseDown(ByVal Target As Control)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ''' <summary>"n=label;..." for the valid entries of one of the transfer screen's lists of the unit's stores.</summary>
    Private Shared Function Held(ByVal Field As String, ByVal LabelField As String) As String
        Dim List = CType(GetType(Frm_TransferView).GetField(Field, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(MyProject.Forms.Frm_TransferView), Array)
        Dim Entries As New List(Of String)
        For i = 0 To List.Length - 1
            Dim Entry = List.GetValue(i)
            If CBool(Entry.GetType.GetField("IsValid").GetValue(Entry)) Then Entries.Add(i & "=" & CStr(Entry.GetType.GetField(LabelField).GetValue(Entry)))
        Next
        Return String.Join(";", Entries)
    End Function

    Private Shared Function DataFile(ByVal Name As String) As String
        Return Path.Combine(Instrument.StubsFolder(), "Instrument", "data", Name)
    End Function

    ''' <summary>The KEY=value lines of a stand-in data file by its [n] sections (0: before the first).</summary>
    Private Shared Function Sections(ByVal Name As String) As SortedDictionary(Of Integer, Dictionary(Of String, String))
        Dim Result As New SortedDictionary(Of Integer, Dictionary(Of String, String))
        Dim Current As New Dictionary(Of String, String)
        Result(0) = Current
        For Each Line In File.ReadAllLines(DataFile(Name))
            If Line.StartsWith("[") Then
                Current = New Dictionary(Of String, String)
                Result(CInt(Line.Trim("["c, "]"c))) = Current
            ElseIf Line.Contains("=") AndAlso Not Line.StartsWith("#") Then
                Current(Line.Substring(0, Line.IndexOf("="c))) = Line.Substring(Line.IndexOf("="c) + 1)
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Starts a tool; Display (if given) is its DISPLAY and WorkDir its WORKDIR; the tests'
    ''' LD_PRELOAD is not passed on.
    ''' </summary>
    Private Shared Function Launch(ByVal Tool As String, ByVal Arguments As String, ByVal Display As String, ByVal ReadOutput As Boolean, Optional ByVal WorkDir As String = Nothing) As Process
        Dim Info As New ProcessStartInfo(Tool, Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = ReadOutput}
        Info.EnvironmentVariables.Remove("LD_PRELOAD")
        If Display IsNot Nothing Then Info.EnvironmentVariables("DISPLAY") = Display
        If WorkDir IsNot Nothing Then Info.EnvironmentVariables("WORKDIR") = WorkDir
        Return Process.Start(Info)
    End Function

    Private Shared Function Xdotool(ByVal Display As String, ByVal Arguments As String) As String
        Dim Tool = Launch("xdotool", Arguments, Display, True)
        Dim Output = Tool.StandardOutput.ReadToEnd()
        Tool.WaitForExit()
        Return Output
    End Function

    ''' <summary>The ids of the windows named Name, once there are Count of them (at most a minute).</summary>
    Private Shared Function WaitWindows(ByVal Display As String, ByVal Name As String, ByVal Count As Integer) As String()
        Dim Until = Now.AddSeconds(60)
        Do
            Dim Ids = Xdotool(Display, "search --name ^" & Name & "$").Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If Ids.Length >= Count OrElse Now > Until Then Return Ids
            Thread.Sleep(300)
        Loop
    End Function

#End Region

End Class
